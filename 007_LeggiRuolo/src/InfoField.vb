Imports System.Globalization

''' <summary>
''' One field of an imported layout: a fixed-width slice of an L290 record (InizioCampo, Lunghezza,
''' counted from 0) or, for the Postel sheet, a column named Nome. Turns the text into the SQL
''' literal of its type.
''' </summary>
Public Class InfoField

    Public Enum Tipo
        Numerico
        Alfanumerico
        AlfanumericoRimuoviPrefissoSuffisso
        Data
        DataGGMMAA
        DataGGMMAAAA
        DataAAAAMMGG
        NumericoVirgola
        NumericoIIIIIIID
        NumericoIIIIIIIDD
        NumericoIIIDDD
    End Enum

    Public Property Nome As String
    Public Property TipoDato As Tipo
    Public Property InizioCampo As Integer
    Public Property Lunghezza As Integer
    Public Property RimuoviZeroIniziali As Boolean
    ''' <summary>The field is read only when the record's person type equals this text ("" = always).</summary>
    Public Property StringaAttivante As String

    Public Sub New(nome As String, tipo As Tipo, inizioCampo As Integer, lunghezza As Integer, rimuoviZeroIniziali As Boolean, stringaAttivante As String)
        Me.Nome = nome
        Me.TipoDato = tipo
        Me.InizioCampo = inizioCampo
        Me.Lunghezza = lunghezza
        Me.RimuoviZeroIniziali = rimuoviZeroIniziali
        Me.StringaAttivante = stringaAttivante
    End Sub

    Public Function CampoAttivo(valoreAttivante As String) As Boolean
        Return StringaAttivante = "" OrElse StringaAttivante = valoreAttivante
    End Function

    ''' <summary>The trimmed slice of the record, as it is.</summary>
    Public Function OttieniValore(record As String) As String
        Return record.Substring(InizioCampo, Lunghezza).Trim
    End Function

    ''' <summary>The slice of the record as SQL literal; confronto gives dates in their WHERE form.</summary>
    Public Function OttieniValoreDB(record As String, confronto As Boolean) As String
        Return Letterale(Pulisci(OttieniValore(record)), confronto)
    End Function

    ''' <summary>
    ''' A value read from a sheet cell as SQL literal. For AlfanumericoRimuoviPrefissoSuffisso the
    ''' characters carPrefisso and carPostFisso around the value are dropped ("A123/" gives "123").
    ''' </summary>
    Public Function FormattaValoreDB(valore As String, confronto As Boolean, Optional carPrefisso As String = "", Optional carPostFisso As String = "") As String
        valore = valore.Trim
        If TipoDato = Tipo.AlfanumericoRimuoviPrefissoSuffisso Then
            If carPrefisso.Trim <> "" AndAlso valore.StartsWith(carPrefisso.Trim) Then valore = valore.Substring(carPrefisso.Trim.Length).Trim
            If carPostFisso.Trim <> "" AndAlso valore.EndsWith(carPostFisso.Trim) Then valore = valore.Substring(0, valore.Length - carPostFisso.Trim.Length).Trim
        ElseIf TipoDato = Tipo.Data Then
            ' A cell may carry the time too ("15.03.2024 00:00:00"): the date part is kept.
            valore = valore.Replace(".", "/")
            If valore.Length > 10 Then valore = valore.Substring(0, 10).Trim
        End If
        Return Letterale(Pulisci(valore), confronto)
    End Function

    ''' <summary>The value in the form its literal needs: numbers with "." and implied decimals placed, dates as dd/MM/yyyy; "" for none.</summary>
    Private Function Pulisci(valore As String) As String
        ' Dates keep their leading zeros: "01011980" is the 1st of January 1980.
        If RimuoviZeroIniziali AndAlso Not {Tipo.Data, Tipo.DataGGMMAA, Tipo.DataGGMMAAAA, Tipo.DataAAAAMMGG}.Contains(TipoDato) Then valore = valore.TrimStart("0"c)
        Select Case TipoDato
            Case Tipo.Numerico, Tipo.NumericoVirgola
                valore = valore.Replace(",", ".")
                If Not Double.TryParse(valore, NumberStyles.Float, CultureInfo.InvariantCulture, Nothing) Then valore = ""
            Case Tipo.NumericoIIIIIIID, Tipo.NumericoIIIIIIIDD, Tipo.NumericoIIIDDD
                Dim decimali As Integer = If(TipoDato = Tipo.NumericoIIIIIIID, 1, If(TipoDato = Tipo.NumericoIIIIIIIDD, 2, 3))
                If Not Long.TryParse(valore, NumberStyles.None, CultureInfo.InvariantCulture, Nothing) Then Return ""
                valore = valore.PadLeft(decimali + 1, "0"c)
                valore = valore.Substring(0, valore.Length - decimali) & "." & valore.Substring(valore.Length - decimali)
            Case Tipo.DataGGMMAAAA
                If valore.Trim("0"c) = "" OrElse valore.Length <> 8 Then Return ""
                valore = valore.Substring(0, 2) & "/" & valore.Substring(2, 2) & "/" & valore.Substring(4, 4)
            Case Tipo.DataAAAAMMGG
                If valore.Trim("0"c) = "" OrElse valore.Length <> 8 Then Return ""
                valore = valore.Substring(6, 2) & "/" & valore.Substring(4, 2) & "/" & valore.Substring(0, 4)
            Case Tipo.DataGGMMAA
                Dim d As Date
                If Not Date.TryParseExact(valore, "ddMMyy", CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return ""
                valore = d.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
            Case Tipo.Data
                If valore.Replace("0", "").Replace("/", "") = "" Then Return ""
        End Select
        Return valore
    End Function

    Private Function Letterale(valore As String, confronto As Boolean) As String
        Select Case TipoDato
            Case Tipo.Alfanumerico, Tipo.AlfanumericoRimuoviPrefissoSuffisso
                Return DB.fStr(valore)
            Case Tipo.Numerico
                Return DB.fNum(valore)
            Case Tipo.Data, Tipo.DataGGMMAA, Tipo.DataGGMMAAAA, Tipo.DataAAAAMMGG
                Return If(confronto, DB.fDateCmp(valore), DB.fDate(valore))
            Case Else
                Return DB.fDbl(valore)
        End Select
    End Function

End Class
