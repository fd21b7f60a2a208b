' Asks for a range of years. The dialog closes with OK only when both years are non-blank integers
' and the start is not after the end, and it asks for confirmation when the range covers more than
' five years. Annulla closes it with Cancel.
Namespace Forms.Moduli.Accertamenti
Public Class frmRangeAnni

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub btnConferma_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConferma.Click

        'Controlli
        If txtAnnoDA.Text.Trim = "" Then
            MessageBox.Show("Digitare un anno di partenza", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtAnnoDA.Focus()
            Exit Sub
        End If

        If txtAnnoA.Text.Trim = "" Then
            MessageBox.Show("Digitare un anno di arrivo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtAnnoA.Focus()
            Exit Sub
        End If

        If Not Fn.isLong(txtAnnoDA.Text, False) Then
            MessageBox.Show("Digitare un anno di partenza valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtAnnoDA.Focus()
            Exit Sub
        End If

        If Not Fn.isLong(txtAnnoA.Text, False) Then
            MessageBox.Show("Digitare un anno di arrivo valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtAnnoA.Focus()
            Exit Sub
        End If

        ' Equal years pass this check and give a single model.
        If Fn.cnInt(txtAnnoDA.Text) > Fn.cnInt(txtAnnoA.Text) Then
            MessageBox.Show("Anno di arrivo inferiore a quello di partenza", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtAnnoA.Focus()
            Exit Sub
        End If

        ' The range is inclusive: 2020 to 2024 gives 5 and needs no question, while 2018 to 2024
        ' gives 7 and triggers the prompt.
        Dim numeroModelli As Integer = Fn.cnInt(txtAnnoA.Text) - Fn.cnInt(txtAnnoDA.Text) + 1
        ' Answering No leaves DialogResult unset, so the form stays open and the years can be
        ' changed.
        If numeroModelli <= 5 OrElse MessageBox.Show("Verranno generati " & numeroModelli.ToString & " modelli, continuare?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

End Class
End Namespace
