Public Class cntTabWizard
    Inherits TabControl

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Marking Ctrl+Tab, Ctrl+PageDown and Ctrl+PageUp as handled stops the operator switching
    ''' wizard pages by keyboard.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal ke As KeyEventArgs)
        If ke.KeyCode = Keys.Tab AndAlso (ke.KeyData And Keys.Control) <> 0 Then
            ke.Handled = True
        End If
        If ke.KeyCode = Keys.Next AndAlso (ke.KeyData And Keys.Control) <> 0 Then
            ke.Handled = True
        End If
        If ke.KeyCode = Keys.Prior AndAlso (ke.KeyData And Keys.Control) <> 0 Then
            ke.Handled = True
        End If
    End Sub

End Class
