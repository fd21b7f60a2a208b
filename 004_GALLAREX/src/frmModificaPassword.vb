''' <summary>
''' Changes the password of the logged-in user (Sicurezza.ModificaPassword) once the current
''' password is confirmed.
''' </summary>
Public Class frmModificaPassword
    Inherits GallarexForm

    Friend WithEvents txtPasswordAttuale As New TextBox With {.UseSystemPasswordChar = True, .Location = New Point(150, 12), .Width = 180}
    Friend WithEvents txtNuovaPassword As New TextBox With {.UseSystemPasswordChar = True, .Location = New Point(150, 40), .Width = 180}
    Friend WithEvents txtConfermaPassword As New TextBox With {.UseSystemPasswordChar = True, .Location = New Point(150, 68), .Width = 180}
    Friend WithEvents btnConferma As New Button With {.Text = "Conferma", .Location = New Point(174, 100)}
    ''' <summary>
    ''' With DialogResult set to Cancel, clicking this button closes the dialog and returns Cancel
    ''' without a Click handler, and Escape does the same through CancelButton.
    ''' </summary>
    Friend WithEvents btnAnnulla As New Button With {.Text = "Annulla", .Location = New Point(255, 100), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Me.Text = "Cambio password"
        Me.Icon = My.Resources.gallarexIcona
        Me.ClientSize = New Size(342, 135)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        ' Pressing Enter in any box clicks btnConferma, so the same checks in its handler run.
        Me.AcceptButton = btnConferma
        Me.CancelButton = btnAnnulla
        Me.Controls.Add(New Label With {.Text = "Password attuale", .AutoSize = True, .Location = New Point(12, 15)})
        Me.Controls.Add(New Label With {.Text = "Nuova password", .AutoSize = True, .Location = New Point(12, 43)})
        Me.Controls.Add(New Label With {.Text = "Conferma password", .AutoSize = True, .Location = New Point(12, 71)})
        Me.Controls.AddRange({txtPasswordAttuale, txtNuovaPassword, txtConfermaPassword, btnConferma, btnAnnulla})
    End Sub

    Private Sub btnConferma_Click(sender As Object, e As EventArgs) Handles btnConferma.Click
        ' The typed current password must equal the one held in Sicurezza.UtenteInformazioni; on a
        ' mismatch only a warning appears and the dialog stays open.
        If txtPasswordAttuale.Text <> Sicurezza.UtenteInformazioni.Password Then
            MessageBox.Show("La password attuale non è corretta", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf txtNuovaPassword.Text <> txtConfermaPassword.Text Then
            MessageBox.Show("La nuova password e la conferma non coincidono", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Sicurezza.ModificaPassword(txtNuovaPassword.Text)
            MessageBox.Show("Password modificata", "Cambio password", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Setting DialogResult closes the modal dialog with OK, while the warning branches
            ' leave it unset so the user can correct the fields.
            Me.DialogResult = DialogResult.OK
        End If
    End Sub
End Class
