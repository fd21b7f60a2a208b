''' <summary>
''' Windows form that collects a check year, a registry year, utility, subject and supply types, an
''' output file and an optional list of tax codes to exclude, then runs a
''' Report20VerificaEvasoriTarsu job on a BackgroundWorker. The start button validates the input,
''' locks the controls and passes eight values as an object array to DoWork, which forwards them to
''' AvviaVerificaEvasione. The job's progress event is marshalled back to the UI thread to update
''' the bar and labels. On completion the controls are unlocked and a summary, cancel or error
''' message is built from the job's counters and the worker result.
''' </summary>
Public Class frmEnterpriseReport20

    ''' <summary>
    ''' One job instance lives for the form's lifetime, so every run reuses it and its counters are
    ''' read only after the worker completes.
    ''' </summary>
    Dim WithEvents myElab As New Report20VerificaEvasoriTarsu
    Public CFEscludere() As String

    Public Sub RiempiCombo()
        ' The selected value of this combo is read later through Fn.ComboOttieniValore and passed
        ' as the fifth job argument.
        Fn.ComboRiempi(Me.cmbTipoFornitura, UtenzeElettriche.OttieniUtenzeTipi(), "Descrizione", "IDTipo", True, True)
    End Sub

    Private Sub frmEnterpriseReport20_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        'inizializza database
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)

        'inizializza database
        Dichiarazioni.InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica,
                                                             Nothing,
                                                             Nothing,
                                                             Nothing,
                                                             Nothing,
                                                             Nothing,
                                                             Nothing,
                                                             Nothing,
                                                             Nothing,
                                                             Nothing)

        ' The combo is filled only after both connections have been set up.
        RiempiCombo()

    End Sub

    Private Sub frmEnterpriseReport20_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Closing is refused while the worker runs, because its completion handler still updates
        ' this form's controls.
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(sender As System.Object, e As System.EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog() = DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnAnnullaElaborazione_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        ' Annulla only asks the job to stop; the worker still ends normally and RunWorkerCompleted
        ' tells cancel from success through ElaborazioneAnnullata.
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which shows a message, focuses the
    ''' offending control and returns False; the registry year is not checked here.
    ''' </summary>
    Public Function ControllaParametri() As Boolean
        If txtPVAnno.Text.Trim = "" Then
            MessageBox.Show("Impostare l'anno da controllare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False

        ElseIf Not Fn.isLong(txtPVAnno.Text, False) Then
            MessageBox.Show("L'anno da controllare deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False

        ElseIf txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False

        End If

        Return True

    End Function

    Private Sub btnAvviaElaborazione_Click(sender As System.Object, e As System.EventArgs) Handles btnAvviaElaborazione.Click

        If ControllaParametri() Then

            ' Text that is only spaces still takes this branch: "   " splits into one
            ' three-character entry and is rejected below.
            If txtCfDaEscludere.Text.Length > 0 Then
                CFEscludere = txtCfDaEscludere.Text.Split(";"c)
                ' Splitting "A;;B;" yields empty pieces, which are dropped here; entries are not
                ' trimmed, so spaces around a code count toward its length.
                CFEscludere = CFEscludere.Where(Function(x) (Not String.IsNullOrEmpty(x))).Select(Function(x) x).ToArray()
                For i As Integer = 0 To CFEscludere.Length - 1
                    ' Any code shorter than 11 or longer than 16 characters stops the start, so
                    ' 11- and 16-character codes pass and a 10-character one is rejected.
                    If (CFEscludere(i).Length > 0 AndAlso CFEscludere(i).Length < 11) OrElse
                       (CFEscludere(i).Length > 0 AndAlso CFEscludere(i).Length > 16) Then
                        MessageBox.Show(String.Format("Codice fiscale non valido: {0}", CFEscludere(i)), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Next
            Else
                ' An empty box sends Nothing as the exclusion list rather than an empty array.
                CFEscludere = Nothing
            End If

            ' These inputs stay locked until RunWorkerCompleted re-enables them.
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False
            txtPVAnno.Enabled = False
            txtPVAnnoAnagrafe.Enabled = False
            cmbTipoUtenza.Enabled = False
            cmbTipoSoggetto.Enabled = False
            cmbTipoFornitura.Enabled = False
            chkPVNonIncrociareAnagrafeUtenzeNonDomestiche.Enabled = False

            ' Trimming happens after the split, so it does not change CFEscludere.
            txtCfDaEscludere.Text = txtCfDaEscludere.Text.Trim

            ' The order of this array must match the indices 0 to 7 read in DoWork.
            bckElaborazione.RunWorkerAsync(New Object() {txtPVAnno.Text, cmbTipoSoggetto.SelectedIndex, cmbTipoUtenza.SelectedIndex, txtPVAnnoAnagrafe.Text, Fn.ComboOttieniValore(cmbTipoFornitura), chkPVNonIncrociareAnagrafeUtenzeNonDomestiche.Checked, txtNomeFile.Text, CFEscludere})

        End If

    End Sub

    Private Sub bckElaborazione_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try
            myElab.AvviaVerificaEvasione(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5), e.Argument(6), e.Argument(7))
            ' Exceptions are caught here, so completion reads a {success, message} pair from
            ' e.Result instead of e.Error.
            e.Result = {True, ""}

        Catch ex As Exception
            e.Result = {False, ex.Message}

        End Try
    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        cmbTipoSoggetto.Enabled = True
        cmbTipoUtenza.Enabled = True
        cmbTipoFornitura.Enabled = True
        chkPVNonIncrociareAnagrafeUtenzeNonDomestiche.Enabled = True
        btnSalvaNome.Enabled = True
        txtPVAnno.Enabled = True
        txtPVAnnoAnagrafe.Enabled = True


        ' The file name is cleared, so ControllaParametri forces a new path to be chosen before
        ' the next run.
        txtNomeFile.Clear()

        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' A cancelled run also returns True here, so the cancel flag is checked next.
        If e.Result(0) Then

            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf _
                                & " - Verificate " & myElab.NumeroRecordElaborare & " utenze " _
                                & " - Esportati " & myElab.NumeroUtenzeNonIscritte & " verifiche " _
                                & " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If
    End Sub

    ''' <summary>
    ''' The job raises this event on the worker thread, so the handler re-invokes itself on the UI
    ''' thread before touching controls.
    ''' </summary>
    Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        If Me.InvokeRequired Then
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))

        Else
            ' Maximum is set before Value, so the new value is compared against the current total.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso dell'utenza " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & ", riscontrati " & myElab.NumeroUtenzeNonIscritte.ToString & " utenze non iscritte con " & myElab.NumeroErrori.ToString & " errori "
            ' For example 25 of 200 gives 12.50%; with a total of zero the Double division gives
            ' NaN instead of throwing.
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((myElab.ProgressoCorrente / myElab.NumeroRecordElaborare) * 100, 2))
        End If
    End Sub
End Class
