Public Class frmStampaGriglie

    Dim mNomeFile As String

    Property NomeFile() As String
        Get
            Return mNomeFile
        End Get
        Set(ByVal value As String)
            mNomeFile = value
        End Set
    End Property

    Private Sub frmStampaGriglie_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Sub VisualizzaDocumento()
        ' Nothing and empty both leave the current page shown. Otherwise the name must be an
        ' absolute path or URI, or New Uri throws.
        If NomeFile <> "" Then
            webBrowser.Url = New System.Uri(NomeFile)
        End If
    End Sub

    Private Sub btnStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa.Click
        webBrowser.ShowPrintDialog()
    End Sub
End Class
