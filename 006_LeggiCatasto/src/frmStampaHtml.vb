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
            Me.webBrowser.Url = New Uri(NomeFile)
        End If

    End Sub

    Private Sub btnStampa_Click(sender As Object, e As EventArgs) _
            Handles btnStampa.Click
        Me.webBrowser.ShowPrintDialog()
    End Sub

    Private Sub frmStampaHtml_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

End Class
