Imports System.IO

''' <summary>
''' Classe che raggruppa tutte le funzioni utili per l'inserimento sul file di log
''' </summary>
Public Class LogWriter
    ''' <summary>
    ''' Inserisce sul file di log le stringhe passate
    ''' </summary>
    Public Shared Sub ScriviLog(ByVal NomeLog As String, ByVal Testata As String, ByVal Dettagli As String)

        Dim fileStr As Stream = Nothing
        Dim fileStrWriter As StreamWriter = Nothing
        Dim LogDir As String = String.Format("{0}\{1}", Application.StartupPath, "log")

        ' When both texts are empty, nothing is written and neither the folder nor the file is
        ' created.
        If Not String.IsNullOrEmpty(Testata) OrElse Not String.IsNullOrEmpty(Dettagli) Then
            ' There is one file per log name per day under the startup folder. For example,
            ' NomeLog "Import" gives log\Import_yyyyMMdd.log, and later calls on the same day
            ' append to it.
            Dim LogPath As String = String.Format("{0}\{1}_{2}.log", LogDir, NomeLog, DateTime.Now.ToString("yyyyMMdd"))

            If Not Directory.Exists(LogDir) Then Directory.CreateDirectory(LogDir)

            'apro lo stream in modalitÃ  append
            fileStr = New FileStream(LogPath, FileMode.Append, FileAccess.Write, FileShare.Write)
            fileStrWriter = New StreamWriter(fileStr)
            'scrivo il testo
            fileStrWriter.Write(DateTime.Now.ToString("[yyyy-MM-dd HH:mm:ss] "))
            If Not String.IsNullOrEmpty(Testata) Then fileStrWriter.WriteLine(Testata)
            If Not String.IsNullOrEmpty(Dettagli) Then fileStrWriter.WriteLine(Dettagli)
            'svuoto il buffer
            fileStrWriter.Flush()
            fileStr.Flush()
            'chiudo i lettori
            fileStrWriter.Close()
            fileStr.Close()
        End If

    End Sub

End Class
