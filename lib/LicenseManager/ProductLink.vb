Imports System.IO

Namespace LicenseManager

    ''' <summary>
    ''' Links between the programs of the suite. A program receives commands through Comandi.dat in its
    ''' executable folder, a plain text file holding one pending command:
    '''   Comando=&lt;command&gt;
    '''   Utente=&lt;username&gt;
    '''   Password=&lt;password&gt;
    '''   Parametro=&lt;value&gt;   (one line per parameter, in order)
    ''' The other programs are found through the paths configured with frmConfigureLink.
    ''' </summary>
    Public Class ProductLink

        Friend Const FILE_COMANDI As String = "Comandi.dat"

        ''' <summary>A command for another program, with its parameters.</summary>
        Public Class Azione
            Public Property Comando As String
            Public Property Parametri As New ElencoParametri
            ''' <summary>Credentials of the user of the sending program.</summary>
            Public Property Utente As String
            Public Property Password As String
        End Class

        ''' <summary>
        ''' The parameters of a command, read one by one (Parametri(0), Parametri(1)...) or whole: ToString
        ''' gives the value of a one-parameter command, or the parameters separated by commas (a cadastral
        ''' identifier "sezione,foglio,numero,denominatore,subalterno").
        ''' </summary>
        Public Class ElencoParametri
            Inherits List(Of String)

            Public Overrides Function ToString() As String
                Return String.Join(",", Me)
            End Function
        End Class

        ''' <summary>The program configured for a product ("" when none is).</summary>
        Public Shared Function GetProductLink(tipo As ProductInfo.ProductType) As String
            Return Percorsi.Assoluto(ProductSettings.Current.Valore(tipo, ProductSettings.PROGRAMMA))
        End Function

        ''' <summary>
        ''' Writes the command into the Comandi.dat of the product's program and starts that program
        ''' (with the credentials) when it is not running.
        ''' </summary>
        Public Shared Sub SendAction(tipo As ProductInfo.ProductType, azione As Azione, username As String, password As String)
            Dim programma = ProgrammaConfigurato(tipo)
            Dim righe As New List(Of String) From {"Comando=" & azione.Comando, "Utente=" & username, "Password=" & password}
            righe.AddRange(azione.Parametri.Select(Function(p) "Parametro=" & p))
            File.WriteAllLines(Path.Combine(Path.GetDirectoryName(programma), FILE_COMANDI), righe)
            AvviaSeChiuso(programma, username, password)
        End Sub

        ''' <summary>Reads the pending command of this program, or Nothing when there is none.</summary>
        Public Shared Sub GetAction(ByRef azione As Azione)
            Dim file_ = Path.Combine(Percorsi.CartellaProgramma, FILE_COMANDI)
            azione = Nothing
            If Not File.Exists(file_) Then Return
            Dim a As New Azione
            For Each riga In File.ReadAllLines(file_)
                Dim i = riga.IndexOf("="c)
                If i < 0 Then Continue For
                Dim valore = riga.Substring(i + 1)
                Select Case riga.Substring(0, i)
                    Case "Comando" : a.Comando = valore
                    Case "Utente" : a.Utente = valore
                    Case "Password" : a.Password = valore
                    Case "Parametro" : a.Parametri.Add(valore)
                End Select
            Next
            If Not String.IsNullOrEmpty(a.Comando) Then azione = a
        End Sub

        ''' <summary>Clears the pending command of this program.</summary>
        Public Shared Sub SetActionAsRead()
            File.Delete(Path.Combine(Percorsi.CartellaProgramma, FILE_COMANDI))
        End Sub

        ''' <summary>Starts the product's program with the credentials when it is not running.</summary>
        Public Shared Sub OpenIfClosed(tipo As ProductInfo.ProductType, username As String, password As String)
            AvviaSeChiuso(ProgrammaConfigurato(tipo), username, password)
        End Sub

        ''' <summary>True when the program of another product of the suite is running.</summary>
        Public Shared Function IsAnotherTypeRunning() As Boolean
            Dim proprio = Process.GetCurrentProcess().ProcessName
            For Each tipo As ProductInfo.ProductType In [Enum].GetValues(GetType(ProductInfo.ProductType))
                Dim programma = GetProductLink(tipo)
                If programma <> "" AndAlso Not String.Equals(NomeProcesso(programma), proprio, StringComparison.OrdinalIgnoreCase) AndAlso InEsecuzione(programma) Then Return True
            Next
            Return False
        End Function

        Private Shared Function ProgrammaConfigurato(tipo As ProductInfo.ProductType) As String
            Dim programma = GetProductLink(tipo)
            If programma = "" OrElse Not File.Exists(programma) Then
                Throw New Exception(String.Format("Collegamento con il prodotto {0} non configurato: andare in File->Configurazione collegamento prodotti.", ProductInfo.NomeProdotto(tipo)))
            End If
            Return programma
        End Function

        Private Shared Function NomeProcesso(programma As String) As String
            Return Path.GetFileNameWithoutExtension(programma)
        End Function

        Private Shared Function InEsecuzione(programma As String) As Boolean
            Return Process.GetProcessesByName(NomeProcesso(programma)).Length > 0
        End Function

        Private Shared Sub AvviaSeChiuso(programma As String, username As String, password As String)
            If InEsecuzione(programma) Then Return
            Process.Start(New ProcessStartInfo(programma, String.Format("""{0}"" ""{1}""", username, password)) With {
                          .UseShellExecute = False, .WorkingDirectory = Path.GetDirectoryName(programma)})
        End Sub

    End Class

End Namespace
