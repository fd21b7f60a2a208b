''' <summary>
''' On load, appends fixed contact text to the rich text box and builds the version label from
''' literal parts; OK closes the dialog.
''' </summary>
Public Class frmInfo
    Private Sub frmInfo_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        richTextBox1.Text += "MISANOR" & vbCrLf & vbCrLf & "Telefono:   0123456789" & vbCrLf & "Mail:           segreteria@assistenza.example"


        lblVersione.Text = "v. " & 7 & "." & 5 & " Build " & 178

    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Me.Close()

    End Sub
End Class
