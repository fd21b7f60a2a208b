''' <summary> Infomrazione sul singolo campo della struttura dati. Campo di un file DAT </summary>
Public Class CatastoInfoField

    Private mNome As String
    Private mNomeDatabase As String
    ''' <summary>
    ''' Number of characters the fixed-width reader in OttieniValoreDB cuts from the line, starting
    ''' at InizioCampo.
    ''' </summary>
    Private mLunghezza As Int32
    ''' <summary>
    ''' Zero-based position of the field: a character index in OttieniValoreDB and a field index
    ''' after splitting in OttieniValorePosizionaleDB.
    ''' </summary>
    Private mInizioCampo As Int32
    ''' <summary>
    ''' When set, Fn.RimuoviZeroIniziale runs before formatting in the alphanumeric, Numerico and
    ''' decimal branches. The NumericoIIIIIIID branch of FormattaValoreDB and
    ''' OttieniValorePosizionaleDB calls it whatever this says. The constructor defaults it to True.
    ''' </summary>
    Private mRimuoviZeroIniziali As Boolean
    ''' <summary>
    ''' Read only by OttieniValorePosizionaleDB. OttieniValoreDB always trims the cut substring,
    ''' whatever this value is.
    ''' </summary>
    Private mEseguiTrim As Boolean
    ''' <summary>
    ''' Chooses the Select Case branch in all three conversion methods. A type a method does not
    ''' list reaches its Case Else and throws NotImplementedException.
    ''' </summary>
    Private mTipoDato As Tipo
    ''' <summary>
    ''' Values that OttieniValorePosizionaleDB turns into an empty string. It compares them after
    ''' the optional trim and stops at the first match.
    ''' </summary>
    Private mVuotoSeValori As String()
    Private mInizioCampiRipetuti As Boolean
    Private mNumeroCampiRipetuti As Int32
    Private mNumeroRipetizioni As Int32
    ''' <summary>
    ''' Read in pairs: each even index is a search string and the next odd index is its replacement.
    ''' The pairs are applied in array order.
    ''' </summary>
    Private mSostituisciCoppie As String()
    ''' <summary>
    ''' When True, OttieniValoreDB discards the caller's offset and reads at InizioCampo alone. The
    ''' constructor defaults it to True, so a field follows a shifted offset only when it is built
    ''' with False.
    ''' </summary>
    Private mIgnoraOffset As Boolean

#Region "Property"
    Public Property Nome As String
        Get
            Return mNome
        End Get
        Set(ByVal value As String)
            mNome = value
        End Set
    End Property

    Public Property NomeDatabase As String
        Get
            Return mNomeDatabase
        End Get
        Set(ByVal value As String)
            mNomeDatabase = value
        End Set
    End Property

    Public Property Lunghezza As Int32
        Get
            Return mLunghezza
        End Get
        Set(ByVal value As Int32)
            mLunghezza = value
        End Set
    End Property

    Public Property InizioCampo As Int32
        Get
            Return mInizioCampo
        End Get
        Set(ByVal value As Int32)
            mInizioCampo = value
        End Set
    End Property

    Public Property RimuoviZeroIniziali As Boolean
        Get
            Return mRimuoviZeroIniziali
        End Get
        Set(ByVal value As Boolean)
            mRimuoviZeroIniziali = value
        End Set
    End Property

    Public Property EseguiTrim As Boolean
        Get
            Return mEseguiTrim
        End Get
        Set(ByVal value As Boolean)
            mEseguiTrim = value
        End Set
    End Property

    Public Property TipoDato As Tipo
        Get
            Return mTipoDato
        End Get
        Set(ByVal value As Tipo)
            mTipoDato = value
        End Set
    End Property

    Public Property VuotoSeValori As String()
        Get
            Return mVuotoSeValori
        End Get
        Set(ByVal value As String())
            mVuotoSeValori = value
        End Set
    End Property

    Public Property InizioCampiRipetuti As Boolean
        Get
            Return mInizioCampiRipetuti
        End Get
        Set(ByVal value As Boolean)
            mInizioCampiRipetuti = value
        End Set
    End Property

    Public Property NumeroCampiRipetuti As Int32
        Get
            Return mNumeroCampiRipetuti
        End Get
        Set(ByVal value As Int32)
            mNumeroCampiRipetuti = value
        End Set
    End Property

    Public Property NumeroRipetizioni As Int32
        Get
            Return mNumeroRipetizioni
        End Get
        Set(ByVal value As Int32)
            mNumeroRipetizioni = value
        End Set
    End Property

    Public Property SostituisciCoppie As String()
        Get
            Return mSostituisciCoppie
        End Get
        Set(ByVal value As String())
            mSostituisciCoppie = value
        End Set
    End Property

    Public Property IgnoraOffset As Boolean
        Get
            Return mIgnoraOffset
        End Get
        Set(ByVal value As Boolean)
            mIgnoraOffset = value
        End Set
    End Property

    ''' <summary>
    ''' The name of each date member gives the order of its digits (GG day, MM month, AA or AAAA
    ''' year), and each NumericoI...D member gives how many trailing digits are decimals. The
    ''' methods decide which members they actually handle.
    ''' </summary>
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

#End Region

#Region "Function"

    ''' <summary>
    ''' Cuts a fixed-width field out of a DAT line, normalises it according to TipoDato, and hands
    ''' it to the matching Dichiarazioni.DB formatter (fStr, fDate, fDateCmp or fNum). The confronto
    ''' flag chooses fDateCmp over fDate in the date branches that check it. DataAAAAMMGG is not
    ''' listed here and throws.
    ''' </summary>
    Public Function OttieniValoreDB(ByVal str As String, Optional ByVal confronto As Boolean = False, Optional ByVal offset As Integer = 0) As String
        ' Example: offset 5 with InizioCampo 10 reads from index 15 when IgnoraOffset is False,
        ' and from index 10 when it is True.
        If Me.IgnoraOffset = True Then
            offset = 0
        End If

        ' If the line is shorter than offset + InizioCampo + Lunghezza, Substring throws
        ' ArgumentOutOfRangeException, so callers must pass complete records.
        str = str.Substring(offset + Me.InizioCampo, Me.Lunghezza)
        str = str.Trim()

        Select Case Me.TipoDato
            ' All three alphanumeric types share the zero removal and the fStr call. The two
            ' checks below add the type-specific cleanup on top.
            Case Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.Alfanumerico
                If Me.RimuoviZeroIniziali = True Then
                    str = Fn.RimuoviZeroIniziale(str, -1)
                End If

                If Me.TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    str = Fn.RimuoviZeroSpazioFinale(str)


                End If
                If Me.TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    ' Repeats until no double space is left, because one Replace pass only halves
                    ' each run. For example, "a    b" becomes "a  b" and then "a b".
                    While str.Contains("  ") 'ciclo finche non rimuovo multipli spazi
                        str = str.Replace("  ", " ") 'rimuovo multipli spazi (trasformo in singolo spazio)
                    End While
                End If
                Return Dichiarazioni.DB.fStr(str)

            Case Tipo.Data
                Return Dichiarazioni.DB.fDate(str)
            Case Tipo.DataAAMMGG
                ' An all-zero date becomes empty, so the empty string, not a zero date, is what
                ' reaches the formatter.
                If str = "000000" Then str = ""

                If str <> "" Then
                    ' Characters 2-3 and 4-5 are rebuilt in the order
                    ' chars4-5/chars2-3/20+chars0-1. For example, "240315" becomes "15/03/2024".
                    ' The century is always taken as 20.
                    Dim giorno As String = str.Substring(2, 2)
                    Dim mese As String = str.Substring(4, 2)
                    Dim anno As String = "20" & str.Substring(0, 2)
                    str = mese & "/" & giorno & "/" & anno
                End If

                If confronto = True Then
                    Return Dichiarazioni.DB.fDateCmp(str)
                Else
                    Return Dichiarazioni.DB.fDate(str)
                End If

            Case Tipo.DataGGMMAAAA
                If str = "00000000" Then str = ""
                If str <> "" Then
                    Dim giorno As String = str.Substring(0, 2)
                    Dim mese As String = str.Substring(2, 2)
                    Dim anno As String = str.Substring(4, 4)

                    ' Zero day or month parts are raised to 01, so a partial date still forms a
                    ' calendar date. For example, "00032024" becomes "01/03/2024" and "15002024"
                    ' becomes "15/01/2024".
                    If giorno = "00" Then
                        giorno = "01"
                    End If

                    If mese = "00" Then
                        mese = "01"
                    End If
                    str = giorno & "/" & mese & "/" & anno
                End If


                If confronto = True Then
                    Return Dichiarazioni.DB.fDateCmp(str)
                Else
                    Return Dichiarazioni.DB.fDate(str)
                End If

            Case Tipo.DataGGMMAA
                If str = "000000" Then str = ""
                If str <> "" Then
                    Dim giorno As String = str.Substring(0, 2)
                    Dim mese As String = str.Substring(2, 2)
                    ' Same rebuild as DataGGMMAAAA, with the two-digit year prefixed by "20". For
                    ' example, "150324" becomes "15/03/2024".
                    Dim anno As String = "20" & str.Substring(4, 2)

                    If giorno = "00" Then
                        giorno = "01"
                    End If

                    If mese = "00" Then
                        mese = "01"
                    End If
                    str = giorno & "/" & mese & "/" & anno
                End If


                If confronto = True Then
                    Return Dichiarazioni.DB.fDateCmp(str)
                Else
                    Return Dichiarazioni.DB.fDate(str)
                End If

            Case Tipo.Numerico
                If Me.RimuoviZeroIniziali = True Then
                    str = Fn.RimuoviZeroIniziale(str, -1)
                End If

                ' The value is tested with Fn.IsLong before commas are turned into dots. A value
                ' that fails the test is blanked, so fNum receives an empty string rather than
                ' text.
                If Fn.IsLong(str) = False And str <> "" Then str = ""
                str = str.Replace(",", ".")
                Return Dichiarazioni.DB.fNum(str)

            Case Tipo.NumericoIIIIIIID
                If Me.RimuoviZeroIniziali = True Then
                    str = Fn.RimuoviZeroIniziale(str, -1)
                End If
                If str <> "" Then
                    ' The last digit becomes the decimal, and padding to two characters keeps an
                    ' integer part. For example, "1234" becomes "123.4" and "5" becomes "05" and
                    ' then "0.5".
                    If str.Length < 2 Then str = str.PadLeft(2, "0"c)
                    str = str.Substring(0, str.Length - 1) & "." & str.Substring(str.Length - 1, 1)
                End If

                Return Dichiarazioni.DB.fNum(str)

            Case Tipo.NumericoIIIIIIIDD
                If Me.RimuoviZeroIniziali = True Then
                    ' The padding to three characters happens only inside this branch. The split
                    ' below then takes the last two digits as decimals. For example, "12345"
                    ' becomes "123.45" and "7" becomes "007" and then "0.07".
                    str = Fn.RimuoviZeroIniziale(str, -1).PadLeft(3, "0")
                End If
                If str <> "" Then
                    str = str.Substring(0, str.Length - 2) & "." & str.Substring(str.Length - 2, 2)
                End If

                Return Dichiarazioni.DB.fNum(str)

            Case Tipo.NumericoIIIIIIIDDD
                If Me.RimuoviZeroIniziali = True Then
                    str = Fn.RimuoviZeroIniziale(str, -1)
                End If
                If str <> "" Then
                    ' Pads to four characters so that three decimals and an integer digit always
                    ' exist. For example, "12" becomes "0012" and then "0.012".
                    If str.Length < 4 Then str = str.PadLeft(4, "0"c)
                    str = str.Substring(0, str.Length - 3) & "." & str.Substring(str.Length - 3, 3)
                End If

                Return Dichiarazioni.DB.fNum(str)

            ' Data types not listed above, such as DataAAAAMMGG, end here.
            Case Else
                Throw New System.NotImplementedException

        End Select
    End Function

    ''' <summary>
    ''' Applies the same type-driven normalisation to a value that has already been extracted, with
    ''' no substring and no trim of its own. The two prefix and suffix parameters are not read in
    ''' this method. DataGGMMAA and NumericoIIIIIIIDDD are not listed and throw.
    ''' </summary>
    Public Function FormattaValoreDB(ByVal valore As String, Optional ByVal confronto As Boolean = False, Optional ByVal carPrefisso As String = "", Optional ByVal carPostFisso As String = "") As String
        Select Case Me.TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri, Tipo.AlfanumericoRimuoviZeroSpazioFinale
                If Me.RimuoviZeroIniziali = True Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If

                If Me.TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    valore = Fn.RimuoviZeroSpazioFinale(valore)

                End If
                If Me.TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    While valore.Contains("  ") 'ciclo finche non rimuovo multipli spazi
                        valore = valore.Replace("  ", " ") 'rimuovo multipli spazi (trasformo in singolo spazio)
                    End While

                End If

                Return Dichiarazioni.DB.fStr(valore)

            Case Tipo.Data

                ' Accepts dotted dates and drops anything after ten characters. For example,
                ' "15.03.2024 10:30" becomes "15/03/2024" before it goes to fDate.
                valore = valore.Replace(".", "/")
                If valore.Length > 10 Then valore = valore.Substring(0, 10)

                Return Dichiarazioni.DB.fDate(valore)

            ' Same rebuild as in OttieniValoreDB. For example, "240315" becomes "15/03/2024".
            Case Tipo.DataAAMMGG
                If valore = "000000" Then valore = ""

                If valore <> "" Then
                    Dim giorno As String = valore.Substring(2, 2)
                    Dim mese As String = valore.Substring(4, 2)
                    Dim anno As String = "20" & valore.Substring(0, 2)
                    valore = mese & "/" & giorno & "/" & anno
                End If

                If confronto = True Then
                    Return Dichiarazioni.DB.fDateCmp(valore)
                Else
                    Return Dichiarazioni.DB.fDate(valore)
                End If
            ' Characters 4-5 and 6-7 are rebuilt as chars6-7/chars4-5/chars0-3. For example,
            ' "20240315" becomes "15/03/2024". Zero day or month parts are not raised here, unlike
            ' GGMMAAAA.
            Case Tipo.DataAAAAMMGG
                If valore = "00000000" Then valore = ""

                If valore <> "" Then
                    Dim giorno As String = valore.Substring(4, 2)
                    Dim mese As String = valore.Substring(6, 2)
                    Dim anno As String = valore.Substring(0, 4)
                    valore = mese & "/" & giorno & "/" & anno
                End If

                If confronto = True Then
                    Return Dichiarazioni.DB.fDateCmp(valore)
                Else
                    Return Dichiarazioni.DB.fDate(valore)
                End If

            Case Tipo.DataGGMMAAAA
                If valore = "00000000" Then valore = ""

                If valore <> "" Then
                    Dim giorno As String = valore.Substring(0, 2)
                    Dim mese As String = valore.Substring(2, 2)
                    Dim anno As String = valore.Substring(4, 4)

                    If giorno = "00" Then
                        giorno = "01"
                    End If

                    If mese = "00" Then
                        mese = "01"
                    End If
                    valore = giorno & "/" & mese & "/" & anno
                End If

                If confronto = True Then
                    Return Dichiarazioni.DB.fDateCmp(valore)
                Else
                    Return Dichiarazioni.DB.fDate(valore)
                End If

            Case Tipo.Numerico

                If Me.RimuoviZeroIniziali = True Then
                    ' Trim runs only when leading zeros are removed, because this method does no
                    ' general trim.
                    valore = Fn.RimuoviZeroIniziale(valore, -1).Trim
                End If

                If Fn.IsLong(valore) = False And valore <> "" Then valore = ""
                valore = valore.Replace(",", ".")

                Return Dichiarazioni.DB.fNum(valore)

            Case Tipo.NumericoIIIIIIID
                ' Leading zeros are always removed here, whatever RimuoviZeroIniziali says.
                valore = Fn.RimuoviZeroIniziale(valore, -1)
                If valore <> "" Then
                    If valore.Length < 2 Then valore = valore.PadLeft(2, "0"c)
                    valore = valore.Substring(0, valore.Length - 1) & "." & valore.Substring(valore.Length - 1, 1)
                End If

                Return Dichiarazioni.DB.fNum(valore)

            ' Unlike the fixed-width version, padding to three characters happens even when zero
            ' removal is off. For example, "42" becomes "042" and then "0.42".
            Case Tipo.NumericoIIIIIIIDD
                If Me.RimuoviZeroIniziali = True Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If valore <> "" Then
                    If valore.Length < 3 Then valore = valore.PadLeft(3, "0"c)
                    valore = valore.Substring(0, valore.Length - 2) & "." & valore.Substring(valore.Length - 2, 2)
                End If

                Return Dichiarazioni.DB.fNum(valore)

            ' DataGGMMAA and NumericoIIIIIIIDDD have no branch in this method and end here.
            Case Else
                Throw New System.NotImplementedException

        End Select

    End Function

    ''' <summary>
    ''' Reads a field from a delimited record. With repeated groups, the index moves forward by
    ''' numeroCampi for each repetition. terminatiCampi is only ever set to True here, never
    ''' cleared, so a caller that loops over repetitions can stop once it turns True. DataGGMMAA and
    ''' DataAAAAMMGG throw.
    ''' </summary>
    Public Function OttieniValorePosizionaleDB(ByVal str As String, Optional ByVal confronto As Boolean = False, _
                                               Optional ByVal separatore As String = "|", Optional ByVal numeroRipetizione As Int32 = 0, _
                                               Optional ByVal numeroCampi As Int32 = 1, _
                                               Optional ByRef terminatiCampi As Boolean = False) As String

        ' CChar keeps only the first character of separatore, so only a single-character delimiter
        ' splits correctly.
        Dim elencoCampi As String() = str.Split(CChar(separatore))
        Dim valore As String

        ' Example: InizioCampo 2 with numeroCampi 3 reads index 2 for repetition 0, index 5 for
        ' repetition 1 and index 8 for repetition 2.
        Dim porzione As Int32 = Me.InizioCampo + (numeroCampi * numeroRipetizione)

        ' An index past the last field gives an empty value instead of an exception. For example,
        ' "a|b|c" with index 5 returns an empty value and sets terminatiCampi.
        If elencoCampi.Length <= porzione Then
            valore = ""
            terminatiCampi = True
        Else
            valore = elencoCampi(porzione)
            If Me.EseguiTrim Then
                valore = valore.Trim
            End If
        End If

        ' The blanking list is checked before the replacement pairs, so a value is compared as it
        ' appears in the record.
        If Me.VuotoSeValori IsNot Nothing Then
            For Each v As String In Me.VuotoSeValori
                If v = valore Then
                    valore = ""
                    Exit For
                End If
            Next v
        End If

        ' The replacements run before type handling, so they can reshape a value into the form the
        ' date or number branches expect.
        If Me.SostituisciCoppie IsNot Nothing Then
            For n As Int32 = 0 To Me.SostituisciCoppie.Length - 1 Step 2
                valore = valore.Replace(SostituisciCoppie(n), SostituisciCoppie(n + 1))
            Next

        End If

        ' The type handling below mirrors OttieniValoreDB, with the differences noted on its
        ' branches.
        Select Case Me.TipoDato
            Case Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri, Tipo.AlfanumericoRimuoviZeroSpazioFinale, Tipo.Alfanumerico
                If Me.RimuoviZeroIniziali = True Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If

                If Me.TipoDato = Tipo.AlfanumericoRimuoviZeroSpazioFinale Then
                    valore = Fn.RimuoviZeroSpazioFinale(valore)

                End If
                If Me.TipoDato = Tipo.AlfanumericoRimuoviSpazioCentraleSuperiore2Caratteri Then
                    While valore.Contains("  ") 'ciclo finche non rimuovo multipli spazi
                        valore = valore.Replace("  ", " ") 'rimuovo multipli spazi (trasformo in singolo spazio)
                    End While
                End If
                Return Dichiarazioni.DB.fStr(valore)

            Case Tipo.Data
                Return Dichiarazioni.DB.fDate(valore)

            Case Tipo.DataAAMMGG
                If valore = "000000" Then valore = ""

                If valore <> "" Then
                    Dim giorno As String = valore.Substring(2, 2)
                    Dim mese As String = valore.Substring(4, 2)
                    Dim anno As String = "20" & valore.Substring(0, 2)
                    valore = mese & "/" & giorno & "/" & anno
                End If

                If confronto = True Then
                    Return Dichiarazioni.DB.fDateCmp(valore)
                Else
                    Return Dichiarazioni.DB.fDate(valore)
                End If
            Case Tipo.DataGGMMAAAA
                If valore = "00000000" Then valore = ""

                If valore <> "" Then
                    Dim giorno As String = valore.Substring(0, 2)
                    Dim mese As String = valore.Substring(2, 2)
                    Dim anno As String = valore.Substring(4, 4)

                    If giorno = "00" Then
                        giorno = "01"
                    End If

                    If mese = "00" Then
                        mese = "01"
                    End If
                    valore = giorno & "/" & mese & "/" & anno
                End If

                If confronto = True Then
                    Return Dichiarazioni.DB.fDateCmp(valore)
                Else
                    Return Dichiarazioni.DB.fDate(valore)
                End If

            Case Tipo.Numerico

                If Me.RimuoviZeroIniziali = True Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1).Trim
                End If
                ' Here commas become dots before the test, and the test is Fn.isDouble. So "3,5"
                ' is checked as "3.5", while OttieniValoreDB tests with Fn.IsLong before
                ' converting commas.
                valore = valore.Replace(",", ".")

                If Fn.isDouble(valore) = False And valore <> "" Then valore = ""

                Return Dichiarazioni.DB.fNum(valore)

            ' As in FormattaValoreDB, leading zeros are always removed for this type.
            Case Tipo.NumericoIIIIIIID
                valore = Fn.RimuoviZeroIniziale(valore, -1)
                If valore <> "" Then
                    If valore.Length < 2 Then valore = valore.PadLeft(2, "0")
                    valore = valore.Substring(0, valore.Length - 1) & "." & valore.Substring(valore.Length - 1, 1)
                End If

                Return Dichiarazioni.DB.fNum(valore)

            Case Tipo.NumericoIIIIIIIDD
                If Me.RimuoviZeroIniziali = True Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If valore <> "" Then
                    ' Padding to three characters happens whatever RimuoviZeroIniziali says. For
                    ' example, "9" becomes "009" and then "0.09".
                    If valore.Length < 3 Then valore = valore.PadLeft(3, "0")
                    valore = valore.Substring(0, valore.Length - 2) & "." & valore.Substring(valore.Length - 2, 2)
                End If

                Return Dichiarazioni.DB.fNum(valore)

            Case Tipo.NumericoIIIIIIIDDD
                If Me.RimuoviZeroIniziali = True Then
                    valore = Fn.RimuoviZeroIniziale(valore, -1)
                End If
                If valore <> "" Then
                    ' For example, "1500" stays four characters long and becomes "1.500".
                    If valore.Length < 4 Then valore = valore.PadLeft(4, "0")
                    valore = valore.Substring(0, valore.Length - 3) & "." & valore.Substring(valore.Length - 3, 3)
                End If

                Return Dichiarazioni.DB.fNum(valore)

            ' DataGGMMAA and DataAAAAMMGG have no branch in this method and end here.
            Case Else
                Throw New System.NotImplementedException

        End Select
    End Function
#End Region
    ''' <param name="pInizioCampo">Comincia da zero</param>
    Public Sub New(ByVal pNome As String, ByVal pTipo As Tipo, ByVal pInizioCampo As Int32,
                   ByVal pLunghezza As Int32, Optional ByVal pRimuoviZeroIniziali As Boolean = True,
                   Optional ByVal pValoriSeNulli() As String = Nothing, Optional EseguiTrim As Boolean = True,
                   Optional ByVal pIniziCampiRipetuti As Boolean = False, Optional ByVal pNumeroCampiRipetuti As Int32 = 1,
                   Optional ByVal pNumeroRipetizioni As Int32 = 1, Optional ByVal psostituisciCoppie() As String = Nothing,
                   Optional ByVal pNomeDataBase As String = "", Optional ByVal pIgnoraOffset As Boolean = True)

        ' Each argument is copied straight into its property. Only the name, type, start and
        ' length are required, and the defaults turn on zero removal, trimming and IgnoraOffset.
        Me.Nome = pNome

        Me.TipoDato = pTipo
        Me.InizioCampo = pInizioCampo
        Me.Lunghezza = pLunghezza
        Me.RimuoviZeroIniziali = pRimuoviZeroIniziali
        Me.VuotoSeValori = pValoriSeNulli
        Me.EseguiTrim = EseguiTrim
        Me.InizioCampiRipetuti = pIniziCampiRipetuti
        Me.NumeroCampiRipetuti = pNumeroCampiRipetuti
        Me.NumeroRipetizioni = pNumeroRipetizioni
        Me.SostituisciCoppie = psostituisciCoppie
        Me.NomeDatabase = pNomeDataBase
        Me.IgnoraOffset = pIgnoraOffset
    End Sub
End Class
