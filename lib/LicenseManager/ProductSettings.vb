Imports System.IO

Namespace LicenseManager

    ''' <summary>
    ''' Settings of the other products of the suite: database, database password and program
    ''' (kept in Prodotti.ini in the executable folder, edited by frmConfigureConnection and frmConfigureLink).
    ''' </summary>
    Public Class ProductSettings

        Friend Const NOME_FILE As String = "Prodotti.ini"
        Friend Const DATABASE As String = "Database"
        Friend Const PASSWORD As String = "Password"
        Friend Const PROGRAMMA As String = "Programma"

        Private Shared _current As ProductSettings
        Private ReadOnly valori As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Public Shared ReadOnly Property Current As ProductSettings
            Get
                If _current Is Nothing Then _current = Carica()
                Return _current
            End Get
        End Property

        Public Function GetProductInfo(tipo As ProductInfo.ProductType) As ProductInfo
            Return New ProductInfo With {.Name = ProductInfo.NomeProdotto(tipo), .DatabasePassword = Valore(tipo, PASSWORD)}
        End Function

        Friend Function Valore(tipo As ProductInfo.ProductType, chiave As String) As String
            Dim v As String = Nothing
            valori.TryGetValue(ChiaveFile(tipo, chiave), v)
            Return If(v, "")
        End Function

        Friend Sub Imposta(tipo As ProductInfo.ProductType, chiave As String, valore As String)
            valori(ChiaveFile(tipo, chiave)) = If(valore, "")
        End Sub

        ''' <summary>Writes the settings, one "Prodotto.Chiave=valore" a line.</summary>
        Friend Sub Salva()
            File.WriteAllLines(Path.Combine(Percorsi.CartellaProgramma, NOME_FILE),
                               valori.Where(Function(kv) kv.Value <> "").Select(Function(kv) kv.Key & "=" & kv.Value))
        End Sub

        ''' <summary>Reads the settings again from the file.</summary>
        Friend Shared Sub Ricarica()
            _current = Carica()
        End Sub

        Private Shared Function ChiaveFile(tipo As ProductInfo.ProductType, chiave As String) As String
            Return [Enum].GetName(GetType(ProductInfo.ProductType), ProductInfo.Prodotto(tipo)) & "." & chiave
        End Function

        Private Shared Function Carica() As ProductSettings
            Dim s As New ProductSettings
            Dim file_ = Path.Combine(Percorsi.CartellaProgramma, NOME_FILE)
            If File.Exists(file_) Then
                For Each riga In File.ReadAllLines(file_)
                    Dim i = riga.IndexOf("="c)
                    If i > 0 Then s.valori(riga.Substring(0, i).Trim()) = riga.Substring(i + 1)
                Next
            End If
            Return s
        End Function

    End Class

    ''' <summary>Where the databases of the other products are.</summary>
    Public Class ProductConnection

        ''' <summary>The configured database of a product (a file path, or a bare server database name).</summary>
        Public Shared Function GetProductConnection(tipo As ProductInfo.ProductType) As String
            Return Percorsi.NomeDatabase(ProductSettings.Current.Valore(tipo, ProductSettings.DATABASE))
        End Function

        ''' <summary>True when a database is configured for the product and its file is there.</summary>
        Public Shared Function ProductConnectionIsValid(tipo As ProductInfo.ProductType) As Boolean
            Dim nome = GetProductConnection(tipo)
            Return nome <> "" AndAlso File.Exists(Percorsi.FileDatabase(nome))
        End Function

    End Class

End Namespace
