Namespace SharedUtils.Utils

    ''' <summary>
    ''' Program-wide helpers.
    ''' </summary>
    Public Class F

        ''' <summary>
        ''' The folder of the running program (without a trailing separator).
        ''' </summary>
        Public Shared Function ExePath() As String
            Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd(IO.Path.DirectorySeparatorChar)
        End Function

        ''' <summary>
        ''' Runs the actions on the form's thread: from another thread the call waits, through
        ''' Invoke, until the form's thread has run them.
        ''' </summary>
        Public Shared Sub EseguiThreadForm(frm As Form, azioni As Action)
            If frm.InvokeRequired Then
                frm.Invoke(azioni)
            Else
                azioni.Invoke()
            End If
        End Sub

    End Class

End Namespace
