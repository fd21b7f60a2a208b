Imports System.Runtime.CompilerServices

Namespace LicenseManager

    ''' <summary>A function the program still offers when the subscription is limited.</summary>
    Public Class AvailableFunction
        Public Property Name As String
        Public Property Description As String
        Public Property CurrentAction As Action
    End Class

    Public Module SubscriptionExtensions

        ''' <summary>
        ''' Checks the subscription (may be called off the UI thread) and, when there is something to
        ''' say, shows frmSubscription over the form with the functions still available; when the
        ''' licence is no longer valid asks for a new serial, restarting unless that is cancelled.
        ''' </summary>
        <Extension()>
        Public Sub ShowLicenseSubscriptionForm(form As Form, sender As Object, e As EventArgs, iconaAvviso As Icon, iconaProdotto As Icon, funzioni As List(Of AvailableFunction))
            License.CheckSubscription(Sub(msg As String, nonValida As Boolean)
                                          If String.IsNullOrWhiteSpace(msg) Then Return
                                          form.Invoke(New Action(Sub()
                                                                     Dim f As New frmSubscription With {.Icon = iconaProdotto, .IconaAvviso = iconaAvviso}
                                                                     f.Show(msg, Nothing, False, funzioni)
                                                                     If nonValida AndAlso New frmMailSeriale With {.Icon = iconaProdotto}.ShowDialog() <> DialogResult.Cancel Then Application.Restart()
                                                                 End Sub))
                                      End Sub)
        End Sub

    End Module

End Namespace
