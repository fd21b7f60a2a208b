''' <summary>
''' Combines a masked text box with a DateTimePicker, so a date can be typed or picked. Each time
''' the picker's value changes or its drop-down closes, the date is written into the text box as a
''' short date string. The control exposes the text box's text as its own Text, takes focus on the
''' text box's behalf, and re-raises its KeyUp and TextChanged events.
''' </summary>
Public Class cntMaskedDateTimePicker

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        MaskedTextBox1.Text = DateTimePicker1.Value.ToShortDateString
    End Sub

    <System.ComponentModel.Browsable(True)> _
    Public Overrides Property Text() As String
        Get
            ' An empty mask trims to just its literal slashes, e.g. "  /  /" becomes "/  /", which
            ' is reported as "".
            If MaskedTextBox1.Text.Trim = "/  /" Then
                Return ""
            Else
                Return MaskedTextBox1.Text
            End If
        End Get
        Set(ByVal value As String)
            MaskedTextBox1.Text = value
        End Set
    End Property

    ''' <summary>
    ''' While True the date is shown but cannot be typed or picked.
    ''' </summary>
    Public Property [ReadOnly] As Boolean
        Get
            Return MaskedTextBox1.ReadOnly
        End Get
        Set(value As Boolean)
            MaskedTextBox1.ReadOnly = value
            ' The picker is disabled so a date cannot be picked while the text box is read-only.
            DateTimePicker1.Enabled = Not value
        End Set
    End Property

    Private Sub MaskedDateTimePicker_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Major version below 6 means an older Windows release; there the picker is narrowed by 15
        ' pixels once, on load.
        If System.Environment.OSVersion.Version.Major < 6 Then
            DateTimePicker1.Width -= 15
        End If
    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As EventArgs)
        MaskedTextBox1.Focus()
    End Sub

    Private Sub DateTimePicker1_CloseUp(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.CloseUp
        MaskedTextBox1.Text = DateTimePicker1.Value.ToShortDateString
    End Sub

    Private Sub MaskedTextBox1_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MaskedTextBox1.KeyUp
        ' Re-raises the key as the container's own KeyUp, so handlers attached to this control see
        ' it.
        Me.OnKeyUp(e)
    End Sub

    Public Event TextChanged(ByVal sender As Object, ByVal e As EventArgs)
    Private Sub MaskedTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaskedTextBox1.TextChanged
        ' The inner text box, not this control, is passed as sender.
        RaiseEvent TextChanged(sender, e)
    End Sub
  
End Class
