''' <summary>
''' First window of the program. A known user opens the main window; this form hides itself (it is
''' the application's main form and must stay alive) and comes back at logout through
''' RisorseGlobali.frmLogIn.
''' </summary>
Public Class frmLogin

    Private Sub btnAccedi_Click(sender As Object, e As EventArgs) Handles btnAccedi.Click
        Try
            If Not Sicurezza.ControllaUsername(txtUsername.Text, txtPassword.Text) Then
                MessageBox.Show("Username o password errati", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtPassword.Focus()
                Exit Sub
            End If
            RisorseGlobali.frmLogIn = Me
            txtPassword.Clear()
            Me.Visible = False
            Dim frm As New frmMain
            frm.Show()
        Catch ex As ObjectDisposedException When ex.ObjectName = GetType(frmMain).FullName
            ' The main window ended the program while opening (Application.Exit after failed version
            ' updates): nothing is left to show, and a message here would hold the program open.
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnEsci_Click(sender As Object, e As EventArgs) Handles btnEsci.Click
        Me.Close()
    End Sub

End Class
