' Stand-in for the maker's update web service, which answers which build of a product is
' the latest published one. It cannot be had here: this reads the same answer from a folder
' named by the appSettings key "UpdateService.Cartella" of the running program's App.config
' (a relative path is taken from the program's folder). The folder holds Pubblicazioni.xml:
'   <Pubblicazioni>
'     <Prodotto Nome="GALLAREX" Build="179" Note="..." Pacchetto="GALLAREX_179.zip" />
'   </Pubblicazioni>
' Pacchetto names a file in the same folder.
Imports System.Configuration
Imports System.IO

Namespace UpdateService
    Public Class VersionePubblicata
        Public Property Prodotto As String
        Public Property Build As Integer
        Public Property Note As String
        ''' <summary>Full path of the published package.</summary>
        Public Property Pacchetto As String
    End Class

    Public Class ServizioAggiornamenti
        Public Const ChiaveCartella As String = "UpdateService.Cartella"

        ''' <summary>
        ''' The latest published build of the product, or Nothing when nothing is published for
        ''' it (no Pubblicazioni.xml). Throws when the service (the folder) is not configured or cannot be read.
        ''' </summary>
        Public Function UltimaVersione(prodotto As String) As VersionePubblicata
            Dim cartella = ConfigurationManager.AppSettings(ChiaveCartella)
            If String.IsNullOrWhiteSpace(cartella) Then Throw New InvalidOperationException("Servizio aggiornamenti non configurato (" & ChiaveCartella & ")")
            cartella = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, cartella)
            Dim elenco = Path.Combine(cartella, "Pubblicazioni.xml")
            If Not File.Exists(elenco) Then Return Nothing
            Dim ultima = XDocument.Load(elenco).Root.Elements("Prodotto").
                Where(Function(p) String.Equals(CStr(p.Attribute("Nome")), prodotto, StringComparison.OrdinalIgnoreCase)).
                OrderByDescending(Function(p) CInt(p.Attribute("Build"))).FirstOrDefault()
            If ultima Is Nothing Then Return Nothing
            Return New VersionePubblicata With {
                .Prodotto = prodotto, .Build = CInt(ultima.Attribute("Build")), .Note = CStr(ultima.Attribute("Note")),
                .Pacchetto = If(ultima.Attribute("Pacchetto") Is Nothing, Nothing, Path.Combine(cartella, CStr(ultima.Attribute("Pacchetto"))))}
        End Function
    End Class
End Namespace
