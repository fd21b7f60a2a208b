''' <summary>
''' Runs two long analyses over water-utility records on background workers and reports how each one
''' ends. Each start button asks for confirmation, disables panTasti, enables the cancel button and
''' starts its BackgroundWorker. DoWork calls the shared myUtenzeIdricheBonifica object and stores a
''' success flag plus either a count or an error message in e.Result. That object raises
''' MessaggioImport progress events, which are moved onto the UI thread to update the bar and label.
''' The completion handlers check the object's OperazioneAnnullata flag before reading the result,
''' and the form will not close while either worker is busy.
''' </summary>
Public Class frmEnterpriseCruscottoBonificaUtenzeAcqua

    ''' <summary>
    ''' WithEvents wires the MessaggioImport handler below; this one instance serves both analyses,
    ''' so its cancellation flag and progress events are shared by them.
    ''' </summary>
    Private WithEvents myUtenzeIdricheBonifica As New Model.Enterprise.BancheDati.UtenzeAcquaBonifica
    Private Sub frmEnterpriseCruscottoBonificaUtenzeIdriche_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The connection is set up on load, before any analysis can be started.
        Call Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)

    End Sub

    Private Sub btnCFErratiAvviaAnalisi_Click(sender As Object, e As EventArgs) Handles btnCFErratiAvviaAnalisi.Click
        If MessageBox.Show("Avviare l'analisi dei codici fiscali?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        lblMessaggioImport.Text = "Caricamento in corso..."
        bckCFErratiAnalisi.RunWorkerAsync()
        ' panTasti stays disabled until a RunWorkerCompleted handler re-enables it.
        panTasti.Enabled = False
        btnAnnullaAnalisi.Enabled = True
    End Sub

    Private Sub bckCFErratiAnalisi_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckCFErratiAnalisi.DoWork
        Try
            ' This runs on the worker thread, and any exception is caught, so e.Result always
            ' holds two elements: {True, count} or {False, message}.
            Dim CFNonValidi As Long = myUtenzeIdricheBonifica.AnalisiCfPivaErrati
            e.Result = New Object() {True, CFNonValidi}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try

    End Sub

    Private Sub bckCFErratiAnalisi_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckCFErratiAnalisi.RunWorkerCompleted
        panTasti.Enabled = True
        btnAnnullaAnalisi.Enabled = False
        ' Forces the bar to full whatever the last progress event set; setting Maximum before
        ' Value keeps Value within range.
        pbarImport.Maximum = 1
        pbarImport.Value = 1
        ' Cancellation is read from the shared object first, so a cancelled run shows only the
        ' cancellation message and e.Result is not read.
        If myUtenzeIdricheBonifica.OperazioneAnnullata Then
            lblMessaggioImport.Text = "Analisi annullata"
            MessageBox.Show("Analisi annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        lblMessaggioImport.Text = "Analisi completata"
        ' Element 0 is the Boolean from DoWork; element 1 is the row count on success or the
        ' exception text on failure.
        If e.Result(0) Then
            MessageBox.Show("Analisi completata con successo. Trovate " & e.Result(1) & " righe con codice fiscale o partita iva non valide.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Analisi completata con errori:" & e.Result(1), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Progress can arrive from the worker thread; Invoke re-enters this same method on the UI
    ''' thread and blocks the caller until the controls are updated. Maximum is set before Value so
    ''' that, for example, corrente 50 with max 100 fits the new range.
    ''' </summary>
    Public Sub myUtenzeIdricheBonifica_MessaggioImport(messaggio As String, corrente As Integer, max As Integer) Handles myUtenzeIdricheBonifica.MessaggioImport
        If InvokeRequired Then
            Invoke(New Model.Enterprise.BancheDati.UtenzeAcquaBonifica.MessaggioImportDelegato(AddressOf myUtenzeIdricheBonifica_MessaggioImport), messaggio, corrente, max)
        Else
            pbarImport.Maximum = max
            pbarImport.Value = corrente
            lblMessaggioImport.Text = messaggio
        End If
    End Sub

    Private Sub btnCFAnaAvviaAnalisi_Click(sender As Object, e As EventArgs) Handles btnCFAnaAvviaAnalisi.Click
        If MessageBox.Show("Avviare l'analisi dei codici fiscali non presenti in anagrafe?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        lblMessaggioImport.Text = "Caricamento in corso..."
        bckCFAnaAnalisi.RunWorkerAsync()
        panTasti.Enabled = False
        btnAnnullaAnalisi.Enabled = True

    End Sub

    Private Sub bckCFAnaAnalisi_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckCFAnaAnalisi.DoWork
        Try
            ' Same result contract as the other worker, but for codes not found in the registry.
            Dim CFNonValidi As Long = myUtenzeIdricheBonifica.AnalisiCfNonPresentiInAnagrafe
            e.Result = New Object() {True, CFNonValidi}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try

    End Sub

    Private Sub bckCFAnaAnalisi_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckCFAnaAnalisi.RunWorkerCompleted
        panTasti.Enabled = True
        btnAnnullaAnalisi.Enabled = False
        pbarImport.Maximum = 1
        pbarImport.Value = 1
        If myUtenzeIdricheBonifica.OperazioneAnnullata Then
            lblMessaggioImport.Text = "Analisi annullata"
            MessageBox.Show("Analisi annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        lblMessaggioImport.Text = "Analisi completata"
        If e.Result(0) Then
            MessageBox.Show("Analisi completata con successo. Trovate " & e.Result(1) & " righe con codice fiscale non presente in anagrafe.", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Analisi completata con errori:" & e.Result(1), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub btnAnnullaAnalisi_Click(sender As Object, e As EventArgs) Handles btnAnnullaAnalisi.Click
        If MessageBox.Show("Annullare l'analisi in corso?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
        ' This does not stop the worker itself; the completion handler reports the outcome through
        ' OperazioneAnnullata.
        myUtenzeIdricheBonifica.AnnullaOperazione()
    End Sub

    Private Sub frmEnterpriseICIImporta_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while either worker runs, so no completion handler runs against a
        ' closed form.
        If bckCFErratiAnalisi.IsBusy Or bckCFAnaAnalisi.IsBusy Then
            MessageBox.Show("Impossibile chiudere, analisi in corso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If

    End Sub

    Private Sub btnBonificaCodFiscDaAna_Click(sender As Object, e As EventArgs) Handles btnBonificaCodFiscDaAna.Click
        ' Using disposes the modal dialog once ShowDialog returns.
        Using myBonifCodFisc As New frmEnterpriseBonificaCodiciFiscaliAcquaDaAnagrafe()
            myBonifCodFisc.ShowDialog()
        End Using
    End Sub
End Class
