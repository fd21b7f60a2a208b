Namespace UIElement.Forms
    ''' <summary>
    ''' "Aggiornamento in corso" window shown while a program applies its database updates.
    ''' The caller drives it from another thread: the first SetProgressBarValue shows it there
    ''' (the call returns when the window closes), ChiudiFormIfNotClosing closes it through
    ''' that thread, also when it comes before the window has been shown.
    ''' </summary>
    Public Class frmUpdating
        Inherits Form

        Friend WithEvents lblMessaggio As Label
        Friend WithEvents pbAggiornamento As ProgressBar
        Private ReadOnly _lock As New Object
        Private _chiusuraRichiesta As Boolean
        Private _mostrato As Boolean

        Public Sub New()
            lblMessaggio = New Label With {.Location = New Point(12, 12), .Size = New Size(360, 20), .Text = "Aggiornamento del database in corso, attendere..."}
            pbAggiornamento = New ProgressBar With {.Location = New Point(12, 40), .Size = New Size(360, 23)}
            Controls.AddRange(New Control() {lblMessaggio, pbAggiornamento})
            ClientSize = New Size(384, 76)
            ControlBox = False
            FormBorderStyle = FormBorderStyle.FixedDialog
            ShowInTaskbar = False
            StartPosition = FormStartPosition.CenterScreen
            Text = "Aggiornamento"
            TopMost = True
        End Sub

        Public Sub SetProgressBarValue(value As Integer)
            Dim mostra As Boolean
            SyncLock _lock
                If _chiusuraRichiesta Then Return
                mostra = Not _mostrato
                _mostrato = True
            End SyncLock
            If mostra Then
                ImpostaValore(value)
                ShowDialog()
            ElseIf IsHandleCreated AndAlso InvokeRequired Then
                BeginInvoke(New Action(Of Integer)(AddressOf ImpostaValore), value)
            Else
                ImpostaValore(value)
            End If
        End Sub

        Private Sub ImpostaValore(value As Integer)
            pbAggiornamento.Value = Math.Max(pbAggiornamento.Minimum, Math.Min(pbAggiornamento.Maximum, value))
        End Sub

        Public Sub ChiudiFormIfNotClosing()
            SyncLock _lock
                _chiusuraRichiesta = True
            End SyncLock
            ' Without a window yet, the Shown handler carries out the close.
            If Not IsHandleCreated OrElse IsDisposed Then Return
            If InvokeRequired Then
                BeginInvoke(New Action(AddressOf Close))
            Else
                Close()
            End If
        End Sub

        Private Sub frmUpdating_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            ' A close asked for while the window was being shown is carried out now.
            SyncLock _lock
                If _chiusuraRichiesta Then BeginInvoke(New Action(AddressOf Close))
            End SyncLock
        End Sub
    End Class
End Namespace
