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

    ''' <summary>
    ''' Where the browser cannot print (Mono's has no print dialog) the user is told which file
    ''' holds the page, to print it from elsewhere.
    ''' </summary>
    Private Sub btnStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa.Click
        Try
            webBrowser.ShowPrintDialog()
        Catch ex As NotImplementedException
            MessageBox.Show("Stampa non disponibile su questo sistema: la pagina è nel file " & NomeFile, "Stampa", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub
End Class
