' Checks the license and product configuration at startup, applies pre-login version updates, then
' opens both database connections; any exception cancels startup.
Option Strict On
Option Explicit On
Namespace My
Partial Friend Class MyApplication
    'Inizializzazioni, Controlli di licenza, Aggiornamenti Prima di Accesso.
    Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
        Try
            ' A failed check throws an exception with an empty message, so startup is cancelled
            ' without a message box.
            If Not LicenseManager.License.Validate(CInt("8"), False) Then Throw New Exception("")
            If Not LicenseManager.ProductConfiguration.Check Then Throw New Exception("")
            ApplicaAggiornamentiPrimaLogin()

            Dichiarazioni.InizializzaConnessioneDatabase()
            Dichiarazioni.InizializzaConnessioneDatabaseProdotti()
        Catch ex As Exception
            e.Cancel = True
            If ex.Message <> "" Then MessageBox.Show("Si è verificato il seguente errore:" & vbCrLf & ex.Message, _
                   "Attenzione", _
                   MessageBoxButtons.OK, _
                   MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub ApplicaAggiornamentiPrimaLogin()
        If LicenseManager.ProductConfiguration.Current.ElencoLicenzeComune.Count > 0 Then
            For Each l In LicenseManager.ProductConfiguration.Current.ElencoLicenzeComune
                l.Utilizza()
                ' Both connections are reinitialised after each Utilizza call, so
                ' ApplicaPrimaLogin runs once per entry against freshly opened connections.
                Dichiarazioni.InizializzaConnessioneDatabase()
                Dichiarazioni.InizializzaConnessioneDatabaseProdotti()
                AggiornamentiVersione.ApplicaPrimaLogin()
            Next
        Else
            ' With no entries, only the main connection is opened before updating; the Startup
            ' handler opens the products connection afterwards.
            Dichiarazioni.InizializzaConnessioneDatabase()
            AggiornamentiVersione.ApplicaPrimaLogin()
        End If
    End Sub

End Class
End Namespace
