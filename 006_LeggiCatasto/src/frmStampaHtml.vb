Public Class frmStampaHtml

    Private mNomeFile As String

    Public Property NomeFile As String
        Get
            Return mNomeFile
        End Get
        Set(value As String)
            mNomeFile = value
        End Set
    End Property

    Private Sub frmStampaGriglie_Load(sender As Object, e As EventArgs) _
            Handles MyBase.Load

    End Sub

    Public Sub VisualizzaDocumento()

        ' In VB a Nothing string equals "", so an unset name loads nothing.
        If NomeFile <> "" Then
            ' New Uri needs an absolute path or URI; a relative name throws UriFormatException.
            Try
                Me.webBrowser.Url = New Uri(NomeFile)
            Catch ex As NullReferenceException
                ' Mono's browser control fails so when its page engine did not load: the page is
                ' written all the same and the preview stays blank.
            End Try
        End If

    End Sub

    Private Sub btnStampa_Click(sender As Object, e As EventArgs) _
            Handles btnStampa.Click
        Try
            Me.webBrowser.ShowPrintDialog()
        Catch ex As NotImplementedException
            ' Mono's browser control cannot print: the page is printed from the file written.
            MessageBox.Show("Stampa non disponibile in questo ambiente: la pagina da stampare è salvata in" & vbCrLf & NomeFile, "Stampa", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub frmStampaHtml_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

End Class
