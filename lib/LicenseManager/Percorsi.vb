Imports System.Configuration
Imports System.IO

Namespace LicenseManager

    ''' <summary>Where the program keeps its files, and which file a database name stands for.</summary>
    Friend NotInheritable Class Percorsi

        Private Shared _cartellaProgramma As String

        ''' <summary>
        ''' The program's executable folder: Configurazione.xml, Prodotti.ini and Comandi.dat live here.
        ''' Tests point it at a folder of their own.
        ''' </summary>
        Friend Shared Property CartellaProgramma As String
            Get
                Return If(_cartellaProgramma, AppDomain.CurrentDomain.BaseDirectory)
            End Get
            Set(value As String)
                _cartellaProgramma = value
            End Set
        End Property

        ''' <summary>A path relative to the executable folder made absolute.</summary>
        Friend Shared Function Assoluto(percorso As String) As String
            If String.IsNullOrEmpty(percorso) OrElse Path.IsPathRooted(percorso) Then Return percorso
            Return Path.Combine(CartellaProgramma, percorso)
        End Function

        ''' <summary>A database name with a folder or an extension is a file path; a bare name is a server database name.</summary>
        Friend Shared Function NomeDatabase(nome As String) As String
            If String.IsNullOrEmpty(nome) OrElse Not InCartella(nome) Then Return nome
            Return Assoluto(nome)
        End Function

        Private Shared Function InCartella(nome As String) As Boolean
            Return nome.Contains("/") OrElse nome.Contains("\") OrElse Path.HasExtension(nome)
        End Function

        ''' <summary>The SQLite file Orm opens for a database name (a bare name lives in the Orm.SqliteFolder folder).</summary>
        Friend Shared Function FileDatabase(nome As String) As String
            nome = nome.Trim().Replace("\"c, "/"c)
            If InCartella(nome) Then Return Assoluto(nome)
            Dim cartella = ConfigurationManager.AppSettings("Orm.SqliteFolder")
            If String.IsNullOrEmpty(cartella) Then cartella = "Database"
            Return Path.Combine(Assoluto(cartella), nome & ".db")
        End Function

    End Class

End Namespace
