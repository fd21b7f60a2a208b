' Tests License: Validate with a stored serial, and the CheckSubscription callback by the number
' of days left before expiry.
Imports Xunit
Imports LicenseManager

Public Class LicenzaTests
    Inherits Ambiente

    <Fact>
    Public Sub ValidateRifiutaEDiceIlPerche()
        ProductConfiguration.Current.SaveConfiguration("Seriale", "ABCD-1234")
        ProductConfiguration.Init()
        ChiudiFinestre()
        ' AndAlso runs Check only if Validate passes; Validate fails here and shows a window
        ' titled with "Licenza".
        Dim avviato = License.Validate("3", False) AndAlso ProductConfiguration.Check()
        Assert.False(avviato)
        Assert.Contains("Licenza", Chiuse)
        Assert.Equal("Leggi ICI", License.CurrentProductInfo.Name)
    End Sub

    <Theory>
    <InlineData(-1, True, True)>
    <InlineData(10, True, False)>
    <InlineData(100, False, False)>
    Public Sub CheckSubscriptionSecondoLaScadenza(giorni As Integer, avviso As Boolean, nonValida As Boolean)
        ' Expiry is today plus giorni: -1 gives a warning and an invalid subscription, 10 a
        ' warning only, and 100 neither.
        License.ImpostaLicenzaPerTest("ABCD-1234", "Comune di Prova", Date.Today.AddDays(giorni))
        Dim msg As String = Nothing, scaduta As Boolean
        License.CheckSubscription(Sub(m, n)
                                      msg = m
                                      scaduta = n
                                  End Sub)
        ' Any non-empty message counts as a warning.
        Assert.Equal(avviso, msg <> "")
        Assert.Equal(nonValida, scaduta)
    End Sub

End Class
