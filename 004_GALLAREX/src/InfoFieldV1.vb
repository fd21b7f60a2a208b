''' <summary>
''' One field of a fixed-width import record (the older layouts): its column name, its type and
''' its slice of the line (InizioCampo is the zero-based start, Lunghezza the width). Each importer
''' formats the value by TipoDato in its own FormattaCampo.
''' </summary>
Public Class InfoFieldV1
    Public Property Nome As String
    Public Property TipoDato As Tipo
    Public Property InizioCampo As Integer
    Public Property Lunghezza As Integer

    Public Enum Tipo
        Numerico
        Alfanumerico
        AlfanumericoSenzaZeri
        DataAAAAMMGG
        DataGGMMAAAA
        DataGG_MM_AAAA
    End Enum
End Class
