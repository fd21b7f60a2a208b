' Asks for a serial and an e-mail address and registers them with LicenseService.ServizioLicenze.
' Only when the service answers that the serial is valid is it saved under "Seriale" and the
' dialog closed with OK. Otherwise the reason is shown and the form stays open for another try.
Namespace LicenseManager

    ''' <summary>Entry of a new serial, sent to the licence service with the e-mail address of the office.</summary>
    Public Class frmMailSeriale
        Inherits Form

        Friend ReadOnly txtSeriale As New TextBox With {.Width = 300}
        Friend ReadOnly txtEmail As New TextBox With {.Width = 300}
        ''' <summary>
        ''' Invia has no DialogResult, so the form stays open until the Invia handler sets one.
        ''' </summary>
        Friend ReadOnly btnInvia As New Button With {.Text = "Invia"}
        Friend ReadOnly btnAnnulla As New Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}

        Public Sub New()
            Text = "Inserisci nuovo seriale"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterScreen
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
            Dim t As New TableLayoutPanel With {.ColumnCount = 2, .AutoSize = True, .Padding = New Padding(10)}
            t.Controls.Add(New Label With {.Text = "Seriale", .AutoSize = True}) : t.Controls.Add(txtSeriale)
            t.Controls.Add(New Label With {.Text = "E-mail", .AutoSize = True}) : t.Controls.Add(txtEmail)
            t.Controls.Add(btnInvia) : t.Controls.Add(btnAnnulla)
            Controls.Add(t)
            AcceptButton = btnInvia
            CancelButton = btnAnnulla
            AddHandler btnInvia.Click, AddressOf Invia
        End Sub

        ''' <summary>The serial is kept only when the licence service accepts it; otherwise the user is told why.</summary>
        Private Sub Invia(sender As Object, e As EventArgs)
            ' Both inputs are trimmed before they are sent, and the same trimmed serial is what
            ' gets saved, so the stored value matches the registered one.
            Dim esito = New LicenseService.ServizioLicenze().RegistraSeriale(License.IdProdotto, txtSeriale.Text.Trim(), txtEmail.Text.Trim())
            ' A refused serial leaves the configuration as it was.
            If Not esito.Valida Then
                MessageBox.Show(Me, "Seriale non accettato." & vbCrLf & esito.Motivo, "Seriale", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            ProductConfiguration.Current.SaveConfiguration("Seriale", txtSeriale.Text.Trim())
            DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
