' Shows a DataGridView as an HTML page in an embedded browser so it can be previewed and printed.
' Set Griglia and Intestazione before the form loads, because loading fills the font size list and
' renders at once. The refresh button re-exports at the chosen size, and the print button opens
' the browser's print dialog.
Imports System
Imports System.IO


Public Class frmStampaGriglia
    Inherits GallarexForm

    Dim mGriglia As DataGridView
    Dim mIntestazione As String

    Public Property Griglia() As DataGridView
        Get
            Return mGriglia
        End Get
        Set(ByVal value As DataGridView)
            mGriglia = value
        End Set
    End Property

    Public Property Intestazione() As String
        Get
            Return mIntestazione
        End Get
        Set(ByVal value As String)
            mIntestazione = value
        End Set
    End Property


    Private Sub frmStampaGriglie_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'dimenzione caratteri Carica Combo
        Dim i As Integer = 4
        ' Adds sizes 4 through 100, so each entry's index is its size minus 4.
        Do
            cmbDimensioneFont.Items.Add(i)
            i = i + 1
        Loop While i <= 100 'max dimensione carattere
        cmbDimensioneFont.SelectedIndex = 5 'impostista dimesione carattere predefinita = 9

        VisualizzaDocumento()

    End Sub

    Public Sub VisualizzaDocumento()
        ' The font size is read from the combo's text, so that text must convert to a whole
        ' number.
        Dim path As String = _
            Fn.EsportaGrigliaHtml(Griglia, "outGirglia", Intestazione, CInt(cmbDimensioneFont.Text))
        ' An empty path leaves the previous page showing.
        If path <> "" Then
            webBrowser.Url = New Uri(path)
            ' A full reload is needed because each export passes the same base name.
            webBrowser.Refresh(WebBrowserRefreshOption.Completely)
        End If

    End Sub

    Private Sub btnStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa.Click
        Try
            webBrowser.ShowPrintDialog()
        Catch ex As NotImplementedException
            ' Mono's browser control cannot print: the page is printed from the file written.
            MessageBox.Show("Stampa non disponibile in questo ambiente: la pagina da stampare è salvata in" & vbCrLf & webBrowser.Url?.LocalPath, "Stampa griglia", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub btnAggiornaFont_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAggiornaFont.Click
        VisualizzaDocumento()
    End Sub


End Class
