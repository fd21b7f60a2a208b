Imports System
Imports System.IO
Imports System.Diagnostics
Imports System.Reflection

Namespace Utils
Public Class HtmlToPDF
    Public Shared Sub Convert(ByVal htmlIN As String, ByVal pdfOUT As String)

        'Instanzia un PocessStartInfo passandogli
        'il path dell'EXE e gli argomenti da passare all'EXE
        Dim psi As ProcessStartInfo
        psi = New ProcessStartInfo()
        ' Expects wkhtmltopdf.exe in a Tools folder next to the entry executable.
        psi.FileName = Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location) & "\Tools\wkhtmltopdf.exe"
        ' The quotes let paths contain spaces.
        psi.Arguments = """" & htmlIN & """ """ & pdfOUT & """"
        psi.WorkingDirectory = Path.GetDirectoryName(System.Reflection.Assembly.GetEntryAssembly.Location)
        psi.WindowStyle = ProcessWindowStyle.Hidden

        'Avvia il processo
        Dim p As New Process()
        p.StartInfo = psi
        p.Start()
        'Attende che il processo termini
        If Not p.WaitForExit(60000) Then
            Try
                p.Kill()
            Catch ex As InvalidOperationException
            End Try
            p.Close()
            Throw New System.Exception("Errore nella generazione della stampa")
        End If

        Dim ExitCode As Integer = p.ExitCode
        p.Close()

        'Se l'ExitCode è diverso da zero allora qualcosa è andato storto
        'nel processo, quindi solleva un'eccezione.
        If ExitCode <> 0 Then
            Throw New System.Exception("Errore nella generazione della stampa")
        End If
    End Sub
End Class
End Namespace
