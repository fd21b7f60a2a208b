' Windows form that collects the report parameters, runs the analysis on a background worker and
' shows its progress and outcome. Starting a run locks every input, packs the values into an
' object array and hands them to myElab.AvviaAnalisiNoteVariazione on the worker thread. myElab
' raises progress events from that thread, which are marshalled back to the UI before the progress
' bar and labels are touched. On completion the inputs are unlocked and the file name is cleared,
' and myElab's counters and cancellation flag decide which summary is shown.
Imports DataExporter
Imports System.ComponentModel
Imports Microsoft.VisualBasic.FileIO
Imports System.IO

Public Class frmEnterpriseReport27

    ''' <summary>
    ''' Shared between the worker thread, which runs the analysis, and the UI thread, which reads
    ''' its counters and requests cancellation.
    ''' </summary>
    Private WithEvents myElab As New Report27VerificaResidenzaEntroMesiFiniImpostaRegistro()

    Private Sub frmEnterpriseReport27_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        InizializzaConnessioneDatabase()
        InizializzaConnessioneDatabaseProdotti()

    End Sub

    ''' <summary>
    ''' Closing is refused while the worker runs, so the form and its controls stay alive for the
    ''' progress callbacks and the completion handler.
    ''' </summary>
    Private Sub frmEnterpriseReport27_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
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

    Private Sub btnSalvaNome_Click(sender As Object, e As System.EventArgs) Handles btnSalvaNome.Click

        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then

            txtNomeFile.Text = dlgSalvaFile.FileName

        End If

    End Sub

    Private Sub btnAnnullaElaborazione_Click(sender As Object, e As System.EventArgs) Handles btnAnnullaElaborazione.Click

        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' Only asks myElab to stop. The worker ends on its own, and the completion handler
            ' reads ElaborazioneAnnullata to tell a cancelled run from a finished one.
            myElab.Annulla()

            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Only the output file name is checked. The other parameters are passed to myElab as raw text.
    ''' </summary>
    Function ControllaParametri() As Boolean

        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btnAvviaElaborazione_Click(sender As Object, e As System.EventArgs) Handles btnAvviaElaborazione.Click

        If ControllaParametri() Then
            btnAnnullaElaborazione.Visible = True
            btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False
            txtPVNotaDal.Enabled = False
            txtPVNotaAl.Enabled = False
            txtPVNumeroMesi.Enabled = False
            txtPVNumAnniCessione.Enabled = False
            txtPVFiltroCategoria.Enabled = False
            txtPVFiltroCategoriaEscludere.Enabled = False
            txtPVFiltroEscludiEccetto.Enabled = False
            chkPVEscludiAltreCategorie.Enabled = False
            ' The element order must match the parameter order of AvviaAnalisiNoteVariazione. The
            ' checkbox value sits at index 6, between the two exclusion filter texts, and the file
            ' name is last at index 8.
            bckElaborazione.RunWorkerAsync(New Object() {txtPVNotaDal.Text, txtPVNotaAl.Text, txtPVNumeroMesi.Text, txtPVNumAnniCessione.Text, txtPVFiltroCategoria.Text, txtPVFiltroCategoriaEscludere.Text, chkPVEscludiAltreCategorie.Checked, txtPVFiltroEscludiEccetto.Text, txtNomeFile.Text})

        End If

    End Sub

    Private Sub bckElaborazione_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork

        Try
            myElab.AvviaAnalisiNoteVariazione(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5), e.Argument(6), e.Argument(7), e.Argument(8))

            ' The result is a two-element array: a success flag, then an error message. A
            ' cancelled run also lands here, with True.
            e.Result = New Object() {True, ""}

        Catch ex As Exception

            e.Result = New Object() {False, ex.Message}

        End Try


    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted

        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        txtPVNotaDal.Enabled = True
        txtPVNotaAl.Enabled = True
        txtPVNumeroMesi.Enabled = True
        txtPVNumAnniCessione.Enabled = True
        txtPVFiltroCategoria.Enabled = True
        txtPVFiltroCategoriaEscludere.Enabled = True
        txtPVFiltroEscludiEccetto.Enabled = True
        chkPVEscludiAltreCategorie.Enabled = True


        ' Clearing the name means the next run fails ControllaParametri until a file is chosen
        ' again.
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' A True flag covers both normal completion and cancellation, so the myElab flag is
        ' checked to tell them apart.
        If e.Result(0) Then

            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)


            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf _
                                & " - Verificate " & myElab.NumeroRecordElaborare & " note " _
                                & " - Generati " & myElab.NumeroErrori & " errori " _
                                & " - Saltati " & myElab.NumeroRecordSaltatiNonCategoria & " cat.non corrispond.filtro ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

        Else

            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If
    End Sub

    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione

        If Me.InvokeRequired Then
            ' Re-enters this same handler on the UI thread, because the event is raised from the
            ' worker thread.
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else

            ' Maximum is set before Value, so the current value is never above the limit the bar
            ' enforces.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente

            lblMessaggio.Text = "Analisi in corso del dettaglio " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & " con " & myElab.NumeroErrori.ToString & " errori e " & myElab.NumeroRecordSaltatiNonCategoria & " saltati cat.non corrispond.filtro "
            ' The ratio is computed in floating point. For example, 37 of 200 gives 0.185, which
            ' becomes 18.5 after multiplying by 100 and is shown as "18.50%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((myElab.ProgressoCorrente / myElab.NumeroRecordElaborare) * 100, 2))

        End If

    End Sub


End Class
