''' <summary>
''' When the proceed button is clicked, opens the shell's default handler for a question-page
''' address carrying the current license serial, then closes the form.
''' </summary>
Public Class frmChiediEspertoInfo

    Private Sub btnProsegui_Click(sender As Object, e As EventArgs) Handles btnProsegui.Click
        ' EscapeDataString percent-encodes the serial, so characters such as "&" or spaces cannot
        ' split the query string.
        System.Diagnostics.Process.Start("http://www.supporto-esperto.example/ChiediAllEsperto/InviaDomanda.aspx?s=" & Uri.EscapeDataString(LicenseManager.License.CurrentSerialInfo.Serial))
        Me.Close()
    End Sub
End Class
