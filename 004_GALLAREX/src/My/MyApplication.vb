Imports LicenseManager
Imports Orm.Data

Namespace My

    ''' <summary>
    ''' Ereditato da WindowsFormsApplicationBase, estende la My Application.
    ''' </summary>
    Partial Friend Class MyApplication
        ''' <summary>
        ''' Gestisce l'evento di start dell'applicazione controllando la validità di licenza e ricordandosi di inizializzare la connessione al database
        ''' </summary>
        ''' <param name="sender">Evento chiamante</param>
        ''' <param name="e">Dati dell'evento chiamante</param>
        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Try
                If License.Validate("2", False) = False Then Throw New Exception("")
                If ProductConfiguration.Check() = False Then Throw New Exception("")

                ApplicaAggiornamentiPrimaLogin()

                ' This replaces whatever connection the update step left open.
                InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
                InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)
            Catch ex As Exception
                ' Exceptions thrown with an empty message skip the dialog, so a failed licence or
                ' configuration check cancels startup without showing a message.
                If ex.Message <> "" Then
                    MessageBox.Show("Si è verificato il seguente errore:" & vbCrLf &
                                    ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                ' Cancelling startup ends the application before the login form opens.
                e.Cancel = True
            End Try
        End Sub

        ''' <summary>
        ''' Applica eventuali aggiornamenti di versione prima del login
        ''' </summary>
        Public Sub ApplicaAggiornamentiPrimaLogin()
            If ProductConfiguration.Current.ElencoLicenzeComune.Count > 0 Then
                For Each licenzaComune As ProductConfiguration.LicenzaComune In ProductConfiguration.Current.ElencoLicenzeComune
                    ' Connections are opened again after Utilizza, so ApplicaPrimaLogin runs once
                    ' for each shared licence.
                    licenzaComune.Utilizza()
                    InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
                    InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)
                    AggiornamentiVersione.ApplicaPrimaLogin()
                Next
            Else
                ' With no shared licence, updates run on the Access connection instead.
                InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto)
                AggiornamentiVersione.ApplicaPrimaLogin()
            End If
        End Sub
    End Class


End Namespace
