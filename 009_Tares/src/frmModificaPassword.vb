''' <summary>
''' Changes the password of the logged-in user once the current password is confirmed.
''' </summary>
Public Class frmModificaPassword

    ''' <summary>
    ''' The two new entries must match before the current password is even checked; each failed
    ''' check shows a warning and leaves the dialog open for another try.
    ''' </summary>
    Private Sub btnConferma_Click(sender As Object, e As EventArgs) Handles btnConferma.Click
        Try
            If txtNuovaPassword.Text <> txtConfermaPassword.Text Then
                MessageBox.Show("La nuova password e la conferma non coincidono", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Not Sicurezza.ControllaUsername(Sicurezza.Username, txtPasswordAttuale.Text) Then
                MessageBox.Show("La password attuale non è corretta", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' If CambiaPassword throws, the Catch shows its message, and neither
            ' Sicurezza.Password nor DialogResult is set, so the dialog stays open.
            Sicurezza.CambiaPassword(Sicurezza.Username, txtPasswordAttuale.Text, txtNuovaPassword.Text)
            Sicurezza.Password = txtNuovaPassword.Text
            MessageBox.Show("Password modificata", "Cambio Password", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
