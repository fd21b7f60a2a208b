' Collects PDF paths through AddFile; Execute opens each file in import mode, copies its pages in
' order into a new document and saves that document to DestinationFile.
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.IO

''' <summary>
''' Joins PDF files, in the order they are added, into DestinationFile (through PDFsharp).
''' </summary>
Public Class PDFMerger

    Private ReadOnly files As New List(Of String)

    Public Property DestinationFile As String

    Public Sub AddFile(fileName As String)
        files.Add(fileName)
    End Sub

    Public Sub Execute()
        Using destinazione As New PdfDocument()
            For Each nome In files
                Using origine = PdfReader.Open(nome, PdfDocumentOpenMode.Import)
                    For Each pagina As PdfPage In origine.Pages
                        destinazione.AddPage(pagina)
                    Next
                End Using
            Next
            ' DestinationFile must be set before Execute; Save runs even when no file was added.
            destinazione.Save(DestinationFile)
        End Using
    End Sub

End Class
