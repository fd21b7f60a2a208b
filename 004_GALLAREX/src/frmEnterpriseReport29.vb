' Runs a partita IVA check in the background and shows its progress on this form. The user picks
' an import flow, a text filter of roll years and an output file path. These go to a
' BackgroundWorker, which calls AvviaVerifica on the shared myElab object. myElab raises
' AvanzamentoElaborazione from the worker thread, and the form updates its progress bar and labels
' from it. The input controls are locked while the job runs and restored in RunWorkerCompleted,
' and the form cannot be closed while the worker is busy.
Imports System.ComponentModel

Public Class frmEnterpriseReport29


    'Variabili globali
    Private WithEvents myElab As New Report29VarificaPartiteIVAFalliteRuoloTARSUL290()

#Region "GESTIONE FORM"

    Private Sub frmEnterpriseReport20_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Both database connections are opened here, before the flow combo is filled from
        ' OttieniRiepilogoFlussi.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)

        ' Each flow row shows its NomeFile in the combo, and its IDImport is the value later sent
        ' to the worker.
        Fn.ComboRiempi(Me.cmbFiltroFlusso, PartiteIVAStatoFallimentare.OttieniRiepilogoFlussi(), "NomeFile", "IDImport", True, True)

    End Sub

#End Region

#Region "TASTIERA E MOUSE"

    Private Sub OK_Button_Click(sender As Object, e As EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs)

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    'SALVA CON NOME
    Private Sub btnSalvaNome_Click(sender As Object, e As EventArgs) Handles btnSalvaNome.Click

        'apro la dialog box per selezionare il percorso e il nomefile
        If dlgSalvaFile.ShowDialog() = Windows.Forms.DialogResult.OK Then

            Me.txtNomeFile.Text = dlgSalvaFile.FileName()

        End If

    End Sub

    'ANNULLA ELABORAZIONE
    Private Sub btnAnnullaElaborazione_Click(sender As Object, e As EventArgs) Handles btnAnnullaElaborazione.Click

        ' Annulla only requests the stop, and the worker keeps running until myElab returns. The
        ' label keeps showing the pending state until RunWorkerCompleted clears it.
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            'INVOCARE METODO PER ANNULLARE L'ELABORAZIONE
            myElab.Annulla()
            'SEGNALARE IL PROCESSO DI ANNULLAMENTO
            lblMessaggio.Text = "Annullamento in corso"
        End If

    End Sub

    'Controlla che siano stati scelti tutti i parametri per far partire il processo
    Public Function ControllaParametri() As Boolean

        ' Only the output path is checked. The flow selection and the roll-years text are passed
        ' on as they are, even when empty.
        If txtNomeFile.Text.Trim() = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True

    End Function

    'AVVIO L'ELABORAZIONE
    Private Sub btnAvviaElaborazione_Click(sender As Object, e As EventArgs) Handles btnAvviaElaborazione.Click

        If Not ControllaParametri() Then Exit Sub

        'Valorizzo i bottoni
        btnAnnullaElaborazione.Visible = True
        ' Hiding the start button stops a second RunWorkerAsync call while the worker is busy,
        ' which would throw InvalidOperationException.
        btnAvviaElaborazione.Visible = False
        btnSalvaNome.Enabled = False
        cmbFiltroFlusso.Enabled = False
        txtFiltroAnniRuolo.Enabled = False

        'al backgroundworker passo il valore del combo, il filtro degli anni ruolo e il nome del file

        bckElaborazione.RunWorkerAsync(New Object() {Fn.ComboOttieniValore(Me.cmbFiltroFlusso) _
                                                    , txtFiltroAnniRuolo.Text _
                                                    , txtNomeFile.Text _
                                                    })

    End Sub

    Private Sub bckElaborazione_DoWork(sender As Object, e As DoWorkEventArgs) Handles bckElaborazione.DoWork

        Try

            ' The arguments are positional: index 0 is the combo value, 1 is the roll-years text
            ' and 2 is the file path, in the order built in btnAvviaElaborazione_Click.
            myElab.AvviaVerifica(e.Argument(0), e.Argument(1), e.Argument(2))
            e.Result = New Object() {True, ""}

        Catch ex As Exception
            ' Exceptions are caught here and stored as {False, message}, so RunWorkerCompleted
            ' always finds a two-element Result instead of an Error.
            e.Result = New Object() {False, ex.Message}
        End Try

    End Sub

    'eventuale notifica
    Private Sub bckElaborazione_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted

        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        cmbFiltroFlusso.Enabled = True
        txtFiltroAnniRuolo.Enabled = True

        ' The path is cleared after every run, so each new run needs a file chosen again.
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        'Messaggio finale
        If e.Result(0) Then

            'controllo se è stata annullata
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ' These counts are read from myElab after AvviaVerifica has returned, so they are
                ' the final totals of the run.
                MessageBox.Show("Elaborazione conclusa con successo:" + vbNewLine + " - Verificate " + CStr(myElab.NumeroRecordElaborare) + " Partite IVA  - Generati " + CStr(myElab.NumeroErrori) + " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub


    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione

        'Controlla se si sta chiamando SE STESSO
        If Me.InvokeRequired Then
            ' The event arrives on the worker thread, so the same handler is re-run on the UI
            ' thread. Invoke blocks the worker until the controls are updated.
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
            Exit Sub
        End If

        ' Maximum is set before Value, so Value never goes past the bar's range, which would throw
        ' ArgumentOutOfRangeException.
        pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
        pbxStatoElaborazione.Value = myElab.ProgressoCorrente
        lblMessaggio.Text = "Analisi in corso della riga " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & " con " & myElab.NumeroErrori.ToString & " errori "

        ' For example, 37 rows done out of 200 gives 37 / 200 * 100 = 18.5, which is shown as
        ' "18.50%".
        lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((myElab.ProgressoCorrente / myElab.NumeroRecordElaborare) * 100, 2))

    End Sub


    ''' <summary>
    ''' Intercetta la chiusura del form
    ''' impedisce la chiusura mentre l'elaborazione è in corso
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmEnterpriseReport1_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        'GESTISCO MANUALMENTE LA CHIUSURA DEL FORM
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Cancelling the close keeps the form open, so the user must cancel the job or wait
            ' for it to finish.
            e.Cancel = True
            Exit Sub
        End If

    End Sub

#End Region

End Class
