' Runs the application's startup checks: license validation and the product configuration check
' must both pass, then first-login updates are applied and the database connections are opened,
' and any exception cancels startup.
Imports LicenseManager
Namespace My
    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Try
                ' A failed check throws an exception with an empty message, so startup is
                ' cancelled without showing an error box.
                If Not License.Validate(CInt("9"), False) Then Throw New Exception("")
                If Not ProductConfiguration.Check() Then Throw New Exception("")
                ApplicaAggiornamentiPrimaLogin()
                InizializzaConnessioneDatabase()
                InizializzaConnessioneDatabaseProdotti()
            Catch ex As Exception
                e.Cancel = True
                If ex.Message <> "" Then MessageBox.Show("Si è verificato il seguente errore:" & vbCrLf & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End Sub

        Public Sub ApplicaAggiornamentiPrimaLogin()
            ' With common licenses, each one is put in use and the connections are reopened before
            ' updates are applied, so updates run once per license; otherwise they run once
            ' against the main connection only.
            If ProductConfiguration.Current.ElencoLicenzeComune.Count > 0 Then
                For Each l In ProductConfiguration.Current.ElencoLicenzeComune
                    l.Utilizza()
                    InizializzaConnessioneDatabase()
                    InizializzaConnessioneDatabaseProdotti()
                    AggiornamentiVersione.ApplicaPrimaLogin()
                Next
            Else
                InizializzaConnessioneDatabase()
                AggiornamentiVersione.ApplicaPrimaLogin()
            End If
        End Sub

    End Class
End Namespace
