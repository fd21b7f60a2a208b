' Shows an HTML file in an embedded browser control and lets the user print or save it. The caller
' sets NomeFile and then calls VisualizzaDocumento. Printing falls back to a message naming that
' file when the browser throws NotImplementedException.
Imports Orm.Data
Public Class frmStampaHtml
    Inherits GallarexForm

    Private mNomeFile As String

    Property NomeFile() As String
        Get
            Return mNomeFile
        End Get
        Set(ByVal value As String)
            mNomeFile = value
        End Set
    End Property
    Private Sub frmStampaGriglie_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
    ''' <summary>
    ''' An empty name leaves the browser unchanged. Any other value goes through New Uri, so it must
    ''' be an absolute path or URI, or a UriFormatException is thrown.
    ''' </summary>
    Public Sub VisualizzaDocumento()
        If NomeFile <> "" Then
            webBrowser.Url = New Uri(NomeFile)
        End If

    End Sub

    Private Sub btnStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa.Click
        Try
            webBrowser.ShowPrintDialog()
        Catch ex As NotImplementedException
            ' Mono's browser control cannot print: the page is printed from the file written.
            MessageBox.Show("Stampa non disponibile in questo ambiente: la pagina da stampare è salvata in" & vbCrLf & NomeFile, "Stampa", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalva.Click
        ' The browser's own dialog saves the page shown, whatever NomeFile holds.
        webBrowser.ShowSaveAsDialog()
    End Sub
End Class
