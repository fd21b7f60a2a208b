Imports LicenseManager

Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Licence check, then what a valid licence allows (Avvia). Any failure cancels the start before
        ''' the login form opens; failures thrown with an empty message (licence or configuration
        ''' check, which show their own message) end the program silently.
        ''' </summary>
        Private Sub MyApplication_Startup(sender As Object, e As ApplicationServices.StartupEventArgs) Handles Me.Startup
            Try
                If Not License.Validate(RisorseGlobali.ID_PRODOTTO, False) Then Throw New Exception("")
                Avvia()
            Catch ex As Exception
                e.Cancel = True
                If ex.Message <> "" Then MessageBox.Show("Si è verificato il seguente errore:" & vbCrLf & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>
        ''' What the start-up runs once the licence is valid: configuration check (the database is
        ''' created from Database/Template.sql when missing), first-login updates, then the
        ''' connections the login form and the main window use.
        ''' </summary>
        Friend Shared Sub Avvia()
            If Not ProductConfiguration.Check() Then Throw New Exception("")
            ApplicaAggiornamentiPrimaLogin()
            Dichiarazioni.InizializzaConnessioneDatabase()
            Dichiarazioni.InizializzaConnessioneDatabaseProdotti()
        End Sub

        Public Shared Sub ApplicaAggiornamentiPrimaLogin()
            If ProductConfiguration.Current.ElencoLicenzeComune.Count > 0 Then
                For Each l In ProductConfiguration.Current.ElencoLicenzeComune
                    ' Each licence is selected before connecting, so the first-login updates run
                    ' on that municipality's database.
                    l.Utilizza()
                    Dichiarazioni.InizializzaConnessioneDatabase()
                    AggiornamentiVersione.ApplicaPrimaLogin()
                Next
            Else
                Dichiarazioni.InizializzaConnessioneDatabase()
                AggiornamentiVersione.ApplicaPrimaLogin()
            End If
        End Sub

    End Class
End Namespace
