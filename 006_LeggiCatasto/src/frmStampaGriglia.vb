''' <summary>
''' Print preview of a result grid: the grid is written as an HTML page (Fn.EsportaGrigliaHtml)
''' with its heading and the chosen font size, shown and printed from the browser control.
''' </summary>
Public Class frmStampaGriglia

    Public Property Griglia As DataGridView
    Public Property Intestazione As String

    Private Sub frmStampaGriglia_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For i As Integer = 4 To 100
            cmbDimensioneFont.Items.Add(i)
        Next
        ' Items start at 4, so index 5 selects size 9.
        cmbDimensioneFont.SelectedIndex = 5
        VisualizzaDocumento()
    End Sub

    ''' <summary>The page written for the grid.</summary>
    Private mPercorso As String

    Public Sub VisualizzaDocumento()
        Dim path As String = Fn.EsportaGrigliaHtml(Griglia, "outGriglia", Intestazione, CInt(cmbDimensioneFont.Text))
        If path <> "" Then
            mPercorso = path
            Try
                webBrowser.Url = New Uri(path)
                webBrowser.Refresh(WebBrowserRefreshOption.Completely)
            Catch ex As NullReferenceException
                ' Mono's browser control fails so when its page engine did not load: the page is
                ' written all the same and the preview stays blank.
            End Try
        End If
    End Sub

    Private Sub btnStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa.Click
        Try
            webBrowser.ShowPrintDialog()
        Catch ex As NotImplementedException
            ' Mono's browser control cannot print: the page is printed from the file written.
            MessageBox.Show("Stampa non disponibile in questo ambiente: la pagina da stampare è salvata in" & vbCrLf & mPercorso, "Stampa griglia", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnAggiornaFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAggiornaFont.Click
        VisualizzaDocumento()
    End Sub

End Class
