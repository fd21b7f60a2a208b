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

    Public Sub VisualizzaDocumento()
        Dim path As String = Fn.EsportaGrigliaHtml(Griglia, "outGriglia", Intestazione, CInt(cmbDimensioneFont.Text))
        If path <> "" Then
            webBrowser.Url = New Uri(path)
            webBrowser.Refresh(WebBrowserRefreshOption.Completely)
        End If
    End Sub

    Private Sub btnStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa.Click
        webBrowser.ShowPrintDialog()
    End Sub

    Private Sub btnAggiornaFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAggiornaFont.Click
        VisualizzaDocumento()
    End Sub

End Class
