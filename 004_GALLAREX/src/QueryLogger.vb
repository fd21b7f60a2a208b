' Appends each query to logQuery.log, timestamped and with CRLFs flattened to spaces; the file
' name is joined directly onto FullPathLog(), so that path needs a trailing separator.
Imports System.IO

Public Class QueryLogger

    Public Shared Sub Log(query As String)
        Using w As StreamWriter = File.AppendText(LicenseManager.ProductConfiguration.FullPathLog() & "logQuery.log")
            w.WriteLine(DateTime.Now.ToString("[yyyy-MM-dd HH:mm:ss]") & " - " & query.Replace(vbCrLf, " "))
        End Using
    End Sub

End Class
