' Gates application startup: two license checks must pass before first-login updates are applied
' and the database connection is initialised, and any exception cancels startup.
Imports LicenseManager.ProductConfiguration

Namespace My

    

    Partial Friend Class MyApplication

        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Try
                ' A failed check throws an exception with an empty message, so startup is
                ' cancelled without showing a message box.
                If Not LicenseManager.License.Validate("3", False) Then Throw New Exception("")
                If Not LicenseManager.ProductConfiguration.Check() Then Throw New Exception("")

                ApplicaAggiornamentiPrimaLogin()
                ' Runs again after the update pass, even though that pass already initialised the
                ' connection.
                InizializzaConnessioneDatabase()
            Catch ex As Exception
                e.Cancel = True
                If ex.Message <> "" Then MessageBox.Show("Si è verificato il seguente errore:" & vbCrLf & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        Public Sub ApplicaAggiornamentiPrimaLogin()
            Dim elencoLicenzeZCE As List(Of LicenzaComune)
            Dim zceLicenze As LicenzaComune
            ' Each common license is activated in turn and then connected and updated, so the
            ' first-login steps run once per license, or once when the list is empty.
            If Current.ElencoLicenzeComune.Count > 0 Then
                elencoLicenzeZCE = Current.ElencoLicenzeComune

                For Each zceLicenze In elencoLicenzeZCE

                    zceLicenze.Utilizza()

                    InizializzaConnessioneDatabase()
                    ApplicaPrimaLogin()

                Next
            Else
                InizializzaConnessioneDatabase()
                ApplicaPrimaLogin()
            End If

        End Sub

    End Class


End Namespace
