''' <summary>
''' Progress window of a long operation run by another thread: the window runs ShowDialog on a
''' thread of its own, the working thread reports with SettaProgresso and closes it with Close;
''' "ANNULLA" only tells the working thread through OperazioneAnnullata.
''' </summary>
Public Class frmProgresso

    Public Event OperazioneAnnullata()

    Private chiusuraRichiesta As Boolean

    Public Sub SettaProgresso(valore As Integer, totale As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(Sub() SettaProgresso(valore, totale))
            Exit Sub
        End If
        pbProgresso.Maximum = Math.Max(totale, 1)
        pbProgresso.Value = Math.Min(valore, pbProgresso.Maximum)
        lblProgresso.Text = valore & " di " & totale
    End Sub

    ''' <summary>Closes the window from any thread; before it is shown, it closes as soon as it shows.</summary>
    Public Shadows Sub Close()
        If Me.InvokeRequired Then
            Me.Invoke(Sub() Close())
        ElseIf Not Me.IsHandleCreated Then
            chiusuraRichiesta = True
        Else
            MyBase.Close()
        End If
    End Sub

    Private Sub frmProgresso_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If chiusuraRichiesta Then
            chiusuraRichiesta = False
            MyBase.Close()
        End If
    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        btnAnnulla.Enabled = False
        RaiseEvent OperazioneAnnullata()
    End Sub

End Class
