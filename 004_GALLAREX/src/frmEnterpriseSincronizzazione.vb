' Shows whether each data source is in sync, runs the synchronization in the background, and then
' checks the status again. SettaStatoSincronizzazione runs the checks on a Task and changes the
' paired labels only inside lambdas passed to EseguiThreadForm. SincronizzazioneNecessaria reads
' those labels to decide whether a run is needed. The start button packs the checkbox states and
' log path into an array for bckSincronizzazione. The worker calls mySinc, which reports progress
' through an event. The completion handler resets the controls, reports the outcome and calls
' SettaStatoSincronizzazione again, so the labels match the databases after each run.
Imports LicenseManager
Imports System.Windows.Forms.Application
Imports System.IO
Public Class frmEnterpriseSincronizzazione

    ''' <summary>
    ''' One shared instance serves the status checks, the run, progress events and cancellation. The
    ''' completion handler reads SincronizzazioneAnnullata from this same object.
    ''' </summary>
    Private WithEvents mySinc As New Sincronizzazione

    ''' <summary>
    ''' Label text for modules whose product connection is not valid. SincronizzazioneNecessaria
    ''' compares against this exact string, so both must stay identical.
    ''' </summary>
    Private Const MESSAGGIO_NON_CONNESSO As String = "Non connesso"

    ''' <summary>
    ''' StartNew returns at once, so this Catch only sees errors raised while starting the task.
    ''' Errors during the checks are handled by the task's own Catch.
    ''' </summary>
    Private Sub frmEnterprseSincronizzazione_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Try

            SettaStatoSincronizzazione()

        Catch ex As Exception
            MessageBox.Show("Errore:" & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A run starts only if it is needed or forced, a log path is set, and the user confirms.
    ''' Otherwise a message explains why nothing happens.
    ''' </summary>
    Private Sub btnAvviaSincronizzazione_Click(sender As System.Object, e As System.EventArgs) Handles btnAvviaSincronizzazione.Click

        ' Both operands of And are evaluated, so SincronizzazioneNecessaria runs even when the
        ' force box is checked. With nothing to sync and force unchecked, only the information
        ' message is shown.
        If Not SincronizzazioneNecessaria() And chkForzaSincronizzazione.Checked = False Then
            MessageBox.Show("Non è necessaria nessuna sincronizzazione per le banche dati connesse", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Whitespace alone counts as no path. The path is chosen through btnLogSalvaNome,
            ' which fills this text box.
            If txtLogNomeFile.Text.Trim = "" Then
                MessageBox.Show("Selezionare il nome del file di LOG da produrre", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' Any answer other than Yes leaves the form untouched and starts nothing.
                If MessageBox.Show("Avviare la sincronizzazione delle banche dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    'inizio la sincronizzazione
                    lblMessaggioSincronizzazione.Text = "Caricamento in corso..."
                    ' The order in this array is a contract with bckSincronizzazione_DoWork. Index
                    ' 0 is the force flag, 1 to 12 are the database checkboxes in this order
                    ' (bonifici last, at 12), and 13 is the log path. The values are captured here
                    ' on the UI thread, so the worker never reads the controls. Reordering here
                    ' without changing the p(n) indices there would send the wrong flags to
                    ' AvviaSincronizzazione.
                    bckSincronizzazione.RunWorkerAsync(New Object() {chkForzaSincronizzazione.Checked, chkUtenzeElettriche.Checked, chkUtenzeGas.Checked, chkUtenzeIdriche.Checked,
                                                                     chkLocazioni.Checked, chkSuccessioni.Checked, chkPartiteIVA.Checked, chkRuolo.Checked,
                                                                     chkDatiMetriciTarsu.Checked, chkDocfa.Checked, chkVariazioniICI.Checked, chkDichiarazioneRedditi.Checked,
                                                                     chkBonifici.Checked, txtLogNomeFile.Text})
                    ' Swapping the buttons and disabling the force box and log picker keeps these
                    ' inputs fixed during the run. RunWorkerCompleted restores them.
                    btnAnnullaSincronizzazione.Visible = True
                    btnAvviaSincronizzazione.Visible = False
                    chkForzaSincronizzazione.Enabled = False
                    btnLogSalvaNome.Enabled = False

                End If
            End If
        End If


    End Sub

    ''' <summary>
    ''' Returns True when any label shows an unsynchronized database. The first seven count whenever
    ''' they are visible. The five license-gated ones count only if their text is not
    ''' MESSAGGIO_NON_CONNESSO.
    ''' </summary>
    Function SincronizzazioneNecessaria() As Boolean

        ' For example, if lblRuoloNonSincronizzato is visible with "Non connesso" and every other
        ' label is hidden, the result is False. A module that is not connected never forces a run
        ' by itself.
        Return lblUENonSincronizzato.Visible Or
            lblUGNonSincronizzato.Visible Or
            lblUINonSincronizzato.Visible Or
            lblLocazioniNonSincronizzato.Visible Or
            lblSuccessioniNonSincronizzato.Visible Or
            lblPIVANonSincronizzato.Visible Or
            lblBonificiNonSincronizzato.Visible Or
            (lblRuoloNonSincronizzato.Visible And lblRuoloNonSincronizzato.Text <> MESSAGGIO_NON_CONNESSO) Or
            (lblTarsuNonSincronizzato.Visible And lblTarsuNonSincronizzato.Text <> MESSAGGIO_NON_CONNESSO) Or
            (lblRedditiNonSincronizzato.Visible And lblRedditiNonSincronizzato.Text <> MESSAGGIO_NON_CONNESSO) Or
            (lblDocfaNonSincronizzato.Visible And lblDocfaNonSincronizzato.Text <> MESSAGGIO_NON_CONNESSO) Or
            (lblICINonSincronizzato.Visible And lblICINonSincronizzato.Text <> MESSAGGIO_NON_CONNESSO)

    End Function

    ''' <summary>
    ''' For each database, first shows the not-synchronized label, then calls
    ''' ControllaBancaDatiSincronizzata on the task thread, and flips to the synchronized label only
    ''' if that returns True. A check that returns False or throws leaves "non sincronizzato"
    ''' showing.
    ''' </summary>
    Sub SettaStatoSincronizzazione()

        ' The checks run off the UI thread so the form stays responsive while
        ' ControllaBancaDatiSincronizzata runs for up to twelve databases one after another.
        Task.Factory.StartNew(
            Sub()
              Try

                'carico gli oggetti in maniera asincrona

                EseguiThreadForm(Me, Sub()

                                         ' The loading panel stays visible until the last check
                                         ' finishes or an error occurs. Both paths hide it again.
                                         pnlCaricamentoInCorso.Visible = True

                                     End Sub)


                'setto gli oggetti cercando i possibili blocchi su thread diversi

                'imposto inizialmente a "non sincronizzato" tutte le singole entità che dopo controllerò per vedere se sono sincronizzate

                EseguiThreadForm(Me, Sub()

                                         'utenze elet.
                                         lblUESincronizzato.Visible = False
                                         lblUENonSincronizzato.Visible = True

                                     End Sub)

                'controllo
                If mySinc.ControllaBancaDatiSincronizzata(Sincronizzazione.BancaDati.UtenzeElettriche) Then
                    ' Only after a positive check is the pair swapped to synchronized. The lambda
                    ' runs through EseguiThreadForm, like every other control change in this task.
                    EseguiThreadForm(Me, Sub()

                                             'utenze elet.
                                             lblUESincronizzato.Visible = True
                                             lblUENonSincronizzato.Visible = False

                                         End Sub)
                End If

                EseguiThreadForm(Me, Sub()

                                         'utenze gas
                                         lblUGSincronizzato.Visible = False
                                         lblUGNonSincronizzato.Visible = True

                                     End Sub)


                ' The gas, water, leases, successions, VAT and transfers checks repeat the
                ' electricity pattern. None of them depends on a product connection.
                If mySinc.ControllaBancaDatiSincronizzata(Sincronizzazione.BancaDati.UtenzeGas) Then
                    EseguiThreadForm(Me, Sub()

                                             'utenze gas
                                             lblUGSincronizzato.Visible = True
                                             lblUGNonSincronizzato.Visible = False

                                         End Sub)
                End If

                EseguiThreadForm(Me, Sub()

                                         'utenze idrich.
                                         lblUISincronizzato.Visible = False
                                         lblUINonSincronizzato.Visible = True

                                     End Sub)

                If mySinc.ControllaBancaDatiSincronizzata(Sincronizzazione.BancaDati.UtenzeIdriche) Then
                    EseguiThreadForm(Me, Sub()

                                             'utenze idrich.
                                             lblUISincronizzato.Visible = True
                                             lblUINonSincronizzato.Visible = False

                                         End Sub)
                End If

                ' locazioni
                EseguiThreadForm(Me, Sub()

                                         'locazioni
                                         lblLocazioniSincronizzato.Visible = False
                                         lblLocazioniNonSincronizzato.Visible = True

                                     End Sub)

                If mySinc.ControllaBancaDatiSincronizzata(Sincronizzazione.BancaDati.Locazioni) Then
                    EseguiThreadForm(Me, Sub()

                                             'locazioni
                                             lblLocazioniSincronizzato.Visible = True
                                             lblLocazioniNonSincronizzato.Visible = False

                                         End Sub)
                End If

                ' successioni
                EseguiThreadForm(Me, Sub()

                                         'successioni
                                         lblSuccessioniSincronizzato.Visible = False
                                         lblSuccessioniNonSincronizzato.Visible = True

                                     End Sub)

                If mySinc.ControllaBancaDatiSincronizzata(Sincronizzazione.BancaDati.Successioni) Then
                    EseguiThreadForm(Me, Sub()

                                             'successioni
                                             lblSuccessioniSincronizzato.Visible = True
                                             lblSuccessioniNonSincronizzato.Visible = False

                                         End Sub)
                End If

                'partite iva
                EseguiThreadForm(Me, Sub()

                                         'pariteIVA
                                         lblPIVASincronizzato.Visible = False
                                         lblPIVANonSincronizzato.Visible = True

                                     End Sub)

                If mySinc.ControllaBancaDatiSincronizzata(Sincronizzazione.BancaDati.PartiteIVA) Then
                    EseguiThreadForm(Me, Sub()

                                             'pariteIVA
                                             lblPIVASincronizzato.Visible = True
                                             lblPIVANonSincronizzato.Visible = False

                                         End Sub)
                End If

                'bonifici
                EseguiThreadForm(Me, Sub()

                                         'bonifici
                                         lblBonificiSincronizzato.Visible = False
                                         lblBonificiNonSincronizzato.Visible = True

                                     End Sub)

                If mySinc.ControllaBancaDatiSincronizzata(Sincronizzazione.BancaDati.BonificiBancari) Then
                    EseguiThreadForm(Me, Sub()

                                             'bonifici
                                             lblBonificiSincronizzato.Visible = True
                                             lblBonificiNonSincronizzato.Visible = False

                                         End Sub)
                End If

                'ruolo
                EseguiThreadForm(Me, Sub()

                                         'ruolo
                                         lblRuoloSincronizzato.Visible = False
                                         lblRuoloNonSincronizzato.Visible = True

                                     End Sub)


                'se il modulo non è connesso non controllo se sono sincronizzate le banche dati
                If Not LicenseManager.ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.Ruolo) Then
                    ' When the Ruolo product connection is not valid, no database check is made.
                    ' The label stays visible with MESSAGGIO_NON_CONNESSO, which
                    ' SincronizzazioneNecessaria then ignores.
                    EseguiThreadForm(Me, Sub()

                                             ' This text is set here but never restored to another
                                             ' value in this form. Later passes only change
                                             ' Visible.
                                             lblRuoloNonSincronizzato.Text = MESSAGGIO_NON_CONNESSO

                                         End Sub)

                Else
                    ' Tarsu, Docfa, ICI and Redditi below follow the same gated pattern: the
                    ' connection test first, then the data check only when connected.
                    If mySinc.ControllaBancaDatiSincronizzata(Sincronizzazione.BancaDati.Ruolo) Then
                        EseguiThreadForm(Me, Sub()

                                                 'ruolo
                                                 lblRuoloSincronizzato.Visible = True
                                                 lblRuoloNonSincronizzato.Visible = False

                                             End Sub)
                    End If

                End If

                'TARSU
                EseguiThreadForm(Me, Sub()

                                         'tarsu
                                         lblTarsuSincronizzato.Visible = False
                                         lblTarsuNonSincronizzato.Visible = True

                                     End Sub)

                'se il modulo non è connesso non controllo se sono sincronizzate le banche dati
                If Not LicenseManager.ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.Tarsu) Then
                    EseguiThreadForm(Me, Sub()

                                             lblTarsuNonSincronizzato.Text = MESSAGGIO_NON_CONNESSO

                                         End Sub)

                Else
                    If mySinc.ControllaBancaDatiSincronizzata(Sincronizzazione.BancaDati.Tarsu) Then
                        EseguiThreadForm(Me, Sub()

                                                 'tarsu
                                                 lblTarsuSincronizzato.Visible = True
                                                 lblTarsuNonSincronizzato.Visible = False

                                             End Sub)
                    End If

                End If


                'DOCFA
                EseguiThreadForm(Me, Sub()

                                         'docfa
                                         lblDocfaSincronizzato.Visible = False
                                         lblDocfaNonSincronizzato.Visible = True

                                     End Sub)


                'se il modulo non è connesso non controllo se sono sincronizzate le banche dati
                If Not LicenseManager.ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.Docfa) Then
                    EseguiThreadForm(Me, Sub()

                                             lblDocfaNonSincronizzato.Text = MESSAGGIO_NON_CONNESSO

                                         End Sub)

                Else
                    If mySinc.ControllaBancaDatiSincronizzata(Sincronizzazione.BancaDati.Docfa) Then
                        EseguiThreadForm(Me, Sub()

                                                 'docfa
                                                 lblDocfaSincronizzato.Visible = True
                                                 lblDocfaNonSincronizzato.Visible = False

                                             End Sub)
                    End If

                End If


                'NOTAI_ICI

                EseguiThreadForm(Me, Sub()

                                         'NOTAI_ICI
                                         lblICISincronizzato.Visible = False
                                         lblICINonSincronizzato.Visible = True

                                     End Sub)

                'se il modulo non è connesso non controllo se sono sincronizzate le banche dati
                If Not LicenseManager.ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.ICI) Then
                    EseguiThreadForm(Me, Sub()

                                             lblICINonSincronizzato.Text = MESSAGGIO_NON_CONNESSO

                                         End Sub)

                Else
                    If mySinc.ControllaBancaDatiSincronizzata(Sincronizzazione.BancaDati.VariazioniNotaiIci) Then
                        EseguiThreadForm(Me, Sub()

                                                 'NOTAI_ICI
                                                 lblICISincronizzato.Visible = True
                                                 lblICINonSincronizzato.Visible = False

                                             End Sub)
                    End If

                End If


                'REDDITI
                EseguiThreadForm(Me, Sub()

                                         'REDDITI
                                         lblRedditiSincronizzato.Visible = False
                                         lblRedditiNonSincronizzato.Visible = True

                                     End Sub)

                'se il modulo non è connesso non controllo se sono sincronizzate le banche dati
                If Not LicenseManager.ProductConnection.ProductConnectionIsValid(ProductInfo.ProductType.Redditi) Then
                    EseguiThreadForm(Me, Sub()

                                             lblRedditiNonSincronizzato.Text = MESSAGGIO_NON_CONNESSO

                                         End Sub)

                Else
                    If mySinc.ControllaBancaDatiSincronizzata(Sincronizzazione.BancaDati.DichiarazioniRedditi) Then
                        EseguiThreadForm(Me, Sub()

                                                 'REDDITI
                                                 lblRedditiSincronizzato.Visible = True
                                                 lblRedditiNonSincronizzato.Visible = False

                                             End Sub)
                    End If

                End If


                ' Reached only when all twelve steps complete without an exception.
                EseguiThreadForm(Me, Sub()

                                         pnlCaricamentoInCorso.Visible = False

                                     End Sub)

              Catch ex As Exception
                ' On an error, the remaining databases are skipped and keep whatever label state
                ' they had. The panel is hidden and the message is shown on the form's side
                ' through EseguiThreadForm.
                EseguiThreadForm(Me, Sub()

                                         pnlCaricamentoInCorso.Visible = False
                                         MessageBox.Show("Errore:" & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)

                                     End Sub)
              End Try
            End Sub)

    End Sub

    ''' <summary>
    ''' Runs on the worker thread and always sets e.Result to a two-item array: an error message (""
    ''' on success) and the error code from AvviaSincronizzazione.
    ''' </summary>
    Private Sub bckSincronizzazione_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckSincronizzazione.DoWork

        Try
            'eseguo la sincronizzazione
            Dim ErroreSincronizzazione As Integer
            ' The checkboxes, the force flag and the log path are read when the run is started.
            ' ErroreSincronizzazione stays 0 unless the call assigns it.
            Dim p As Object() = DirectCast(e.Argument, Object())
            ' The indices mirror the array built in btnAvviaSincronizzazione_Click. CBool and CStr
            ' convert the boxed values back, and ErroreSincronizzazione is passed ByRef for the
            ' call to fill in.
            mySinc.AvviaSincronizzazione(CBool(p(0)), CBool(p(1)), CBool(p(2)), CBool(p(3)),
                                         CBool(p(4)), CBool(p(5)), CBool(p(6)), CBool(p(7)),
                                         CBool(p(8)), CBool(p(9)), CBool(p(10)), CBool(p(11)),
                                         CBool(p(12)), CStr(p(13)), ErroreSincronizzazione)
            ' An empty first element tells RunWorkerCompleted that no exception occurred. The
            ' second element then separates a clean run (0) from one with logged errors.
            e.Result = New Object() {"", ErroreSincronizzazione}

        Catch ex As Exception
            ' An exception puts its message in slot 0 and 0 in slot 1. The completion handler
            ' therefore shows the "impossibile proseguire" message instead of the success or
            ' partial messages.
            e.Result = New Object() {ex.Message, 0}

        End Try

    End Sub

    ''' <summary>
    ''' Runs whenever mySinc raises ProgressoSincronizzazione, possibly on the worker thread. It
    ''' then re-invokes itself on the UI thread through the event's delegate type with the same
    ''' three arguments.
    ''' </summary>
    Public Sub mySinc_ProgressoSincronizzazione(corrente As Integer, max As Integer, messaggio As String) Handles mySinc.ProgressoSincronizzazione

        ' Invoke is synchronous, so the sync code waits until the bar and label are updated before
        ' it continues.
        If Me.InvokeRequired Then
            Me.Invoke(New Sincronizzazione.ProgressoSincronizzazioneDelegato(AddressOf mySinc_ProgressoSincronizzazione), corrente, max, messaggio)
        Else
            ' Maximum is set before Value because Value must lie within Minimum and Maximum. For
            ' example, after a reset to 1/1, progress 30 of 50 would throw if Value were set
            ' first. A corrente above max, or below the bar's Minimum, still throws.
            pbarSincronizzazione.Maximum = max
            pbarSincronizzazione.Value = corrente
            lblMessaggioSincronizzazione.Text = messaggio
        End If

    End Sub


    ''' <summary>
    ''' Runs on the UI thread after DoWork returns. It restores the controls, reports the outcome,
    ''' and then starts a new status check.
    ''' </summary>
    Private Sub bckSincronizzazione_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckSincronizzazione.RunWorkerCompleted
        Try


            'reimposto la form
            btnAnnullaSincronizzazione.Visible = False
            ' These re-enable exactly the controls that the start handler hid or disabled.
            btnAvviaSincronizzazione.Visible = True
            btnLogSalvaNome.Enabled = True
            chkForzaSincronizzazione.Enabled = True
            ' Setting 1 of 1 shows a full bar whatever the last progress event reported.
            pbarSincronizzazione.Maximum = 1
            pbarSincronizzazione.Value = 1

            ' Cancellation is read from mySinc, not from the worker, and is checked first. A
            ' cancelled run never shows the success, partial or error messages.
            If mySinc.SincronizzazioneAnnullata Then
                lblMessaggioSincronizzazione.Text = "Sincronizzazione annullata"
                MessageBox.Show("Sincronizzazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else

                ' e.Result(1) is compared with 0 as a late-bound Object. Any non-zero code means
                ' the run finished but wrote errors to the log.
                lblMessaggioSincronizzazione.Text = "Sincronizzazione completata"

                'controllo errore
                If e.Result(0).ToString = "" Then

                    'tutto ok
                    If e.Result(1) = 0 Then
                        'compelamento senza errore
                        MessageBox.Show("Sincronizzazione completata con successo.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        'compelamento con errore 
                        MessageBox.Show("Sincronizzazione completata con errori. Consultare il file log per eventuali errori.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If

                Else
                    ' Slot 0 holds the exception message captured in DoWork.
                    MessageBox.Show("Errore durante la sincronizzazione - impossibile proseguire:" & e.Result(0).ToString & ".", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

            End If

            'ripeto il controllo
            SettaStatoSincronizzazione()

        Catch ex As Exception
            MessageBox.Show("Errore: " & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only asks mySinc to stop. The worker keeps running until AvviaSincronizzazione returns, and
    ''' RunWorkerCompleted then reports the cancellation.
    ''' </summary>
    Private Sub btnAnnullaSincronizzazione_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnullaSincronizzazione.Click
        If MessageBox.Show("Annullare la sincronizzazione in corso?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            mySinc.AnnullaSincronizzazione()
        End If
    End Sub

    ''' <summary>
    ''' Only the BackgroundWorker is checked. A status check still running on its Task does not
    ''' block closing.
    ''' </summary>
    Private Sub frmEnterprseSincronizzazione_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'impedisco la chiusura solo se è attivo in quel momento il background worker
        If bckSincronizzazione.IsBusy Then
            MessageBox.Show("Impossibile chiudere, sincronizzazione in corso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Setting Cancel keeps the form open. The user can close it once IsBusy turns False
            ' after completion.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Picks the log path only. The file is not created or opened here; the path is passed to the
    ''' run as element 13 of the argument array.
    ''' </summary>
    Private Sub btnLogSalvaNome_Click(sender As System.Object, e As System.EventArgs) Handles btnLogSalvaNome.Click
        Dim Salva As New SaveFileDialog

        Salva.Title = "Selezionare il nome del file log"
        ' The dialog offers only the .log extension, but whatever name it returns is accepted as
        ' is.
        Salva.Filter = "File Log (*.log) |*.log"

        ' Cancelling the dialog keeps any path already in the text box.
        If Salva.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtLogNomeFile.Text = Salva.FileName
        End If
    End Sub

End Class
