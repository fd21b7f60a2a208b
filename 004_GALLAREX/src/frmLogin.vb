''' <summary>
''' First window of the program: the user logs in through Sicurezza.Accedi. On success it stays
''' open but hidden (it is the application's main form, and logout shows it again) and opens frmMain.
''' </summary>
Public Class frmLogin

    Private Sub btnAccedi_Click(sender As Object, e As EventArgs) Handles btnAccedi.Click
        Select Case Sicurezza.Accedi(txtUsername.Text.Trim, txtPassword.Text)
            Case Sicurezza.EsitoAccesso.Effettuato
                RisorseGlobali.frmLogIn = Me
                txtPassword.Text = ""
                Me.Visible = False
                Dim frm As New frmMain
                frm.Show()
            Case Sicurezza.EsitoAccesso.Bloccato
                MessageBox.Show("L'utente è bloccato: rivolgersi all'amministratore.", "Accesso negato", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Case Else
                MessageBox.Show("Username o password errati.", "Accesso negato", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                txtPassword.SelectAll()
                txtPassword.Focus()
        End Select
    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        Me.Close()
    End Sub
End Class
