''' <summary>
''' Lets the user pick a dovuto file, a versamenti file and an error-log path, then runs the import
''' of both on the background worker bckImport through the shared myTASIGestionale object. The Start
''' handler validates the paths, packs the inputs into an array and locks the form. The worker
''' thread calls the import, while progress events are marshalled back to the UI thread to drive the
''' progress bar and label. On completion the form is unlocked, and the cancel flag is checked
''' before the success flag. Closing the form is refused while the worker runs.
''' </summary>
Public Class frmEnterpriseTASIImportaVersamenti

    ''' <summary>
    ''' Declared WithEvents so that its MessageImport event reaches the handler below. The worker
    ''' thread runs the import on it, and the UI thread calls AnnullaImport and reads
    ''' ImportAnnullato on it.
    ''' </summary>
    Private WithEvents myTASIGestionale As New TASIGestionaleImportPiuTipologie

    Private Sub btnSfogliaTASIDovuto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSfogliaTASIDovuto.Click
        Dim mioOpenDialog As New OpenFileDialog
        mioOpenDialog.Filter = "File tabella dovuto|*.*"
        mioOpenDialog.Title = "Selezionare il file contenente la tabella del dovuto"
        mioOpenDialog.Multiselect = False
        If mioOpenDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtPathTASIDovuto.Text = mioOpenDialog.FileName
        End If
    End Sub

    Private Sub btnSfogliaTASIVersamenti_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSfogliaTASIVersamenti.Click
        Dim mioOpenDialog As New Windows.Forms.OpenFileDialog
        mioOpenDialog.Filter = "File tabella versamenti|*.*"
        mioOpenDialog.Title = "Selezionare il file contenente la tabella dei versamenti"
        If mioOpenDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtPathTASIVersamenti.Text = mioOpenDialog.FileName
        End If
    End Sub

    Public Function ControllaFileImportare()
        ' An empty path passes this check, so only a non-empty path to a missing file is rejected.
        ' The dovuto file is tested first, so if both files are missing only the dovuto warning is
        ' shown.
        If txtPathTASIDovuto.Text <> "" And IO.File.Exists(txtPathTASIDovuto.Text) = False Then
            MessageBox.Show("Il file TABELLA DOVUTO da importare non è stato trovato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPathTASIDovuto.Focus()
            Return False
        ElseIf txtPathTASIVersamenti.Text <> "" And IO.File.Exists(txtPathTASIVersamenti.Text) = False Then
            MessageBox.Show("Il file TABELLA VERSAMENTI da importare non è stato trovato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPathTASIVersamenti.Focus()
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Passing True shows the cancel button and hides the start button. It also disables both
    ''' browse buttons and the log-path button so the inputs cannot change during a run.
    ''' </summary>
    Private Sub BloccaForm(ByVal blocca As Boolean)
        btnAnnullaImport.Visible = blocca
        btnAvviaImport.Visible = Not blocca
        btnSfogliaTASIDovuto.Enabled = Not blocca
        btnSfogliaTASIVersamenti.Enabled = Not blocca
        btnSalvaIn.Enabled = Not blocca
    End Sub

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        If Not ControllaFileImportare() Then Exit Sub

        If MessageBox.Show("Avviare l'import dei file?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            lblMessaggioImport.Text = "Caricamento in corso..."
            ' The array order must match the indexes unpacked in bckImport_DoWork: log path,
            ' dovuto path, dovuto delete flag, versamenti path, versamenti delete flag.
            bckImport.RunWorkerAsync(New Object() {txtFileLog.Text, txtPathTASIDovuto.Text, chkDovutoEliminaDati.Checked, txtPathTASIVersamenti.Text, chkVersatoEliminaDati.Checked})
            BloccaForm(True)
        End If
    End Sub

    Private Sub btnAnnullaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaImport.Click
        If MessageBox.Show("Annullare l'importazione in corso?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' This only asks the running import to stop. The outcome is reported later in
            ' bckImport_RunWorkerCompleted through ImportAnnullato.
            myTASIGestionale.AnnullaImport()
        End If
    End Sub

    Private Sub bckImport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckImport.DoWork
        Try
            Dim parametri As Object() = DirectCast(e.Argument, Object())
            ' Any exception is caught, so Result is always a two-element array, either {True, ""}
            ' or {False, message}.
            myTASIGestionale.ImportaDatiDovutoVersato(CStr(parametri(0)), CStr(parametri(1)), CBool(parametri(2)), CStr(parametri(3)), CBool(parametri(4)))
            e.Result = {True, ""}
        Catch ex As Exception
            e.Result = {False, ex.Message}
        End Try
    End Sub


    ''' <summary>
    ''' The event is raised on the worker thread. In that case the handler re-invokes itself on the
    ''' UI thread and waits for it to finish before touching any controls.
    ''' </summary>
    Public Sub myTasiGestionale_MessaggioImport(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer) Handles myTASIGestionale.MessaggioImport
        If InvokeRequired Then
            Invoke(New TASIGestionaleImportPiuTipologie.MessaggioImportDelegato(AddressOf myTasiGestionale_MessaggioImport), messaggio, corrente, max, numErrori)
        Else
            ' Maximum is set before Value so that a value which has grown with max stays in range.
            pbarImport.Maximum = max
            pbarImport.Value = corrente
            ' For example, messaggio "Riga 10" with numErrori 2 displays "Riga 10 con 2 errori".
            lblMessaggioImport.Text = messaggio & " con " & numErrori.ToString & " errori"
        End If
    End Sub

    Private Sub bckImport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckImport.RunWorkerCompleted
        BloccaForm(False)
        ' This fills the bar no matter where the last progress event left it.
        pbarImport.Maximum = 1
        pbarImport.Value = 1
        ' Cancellation is checked before the result, so a cancelled run reports only the
        ' cancellation and skips the success or error message.
        If myTASIGestionale.ImportAnnullato Then
            lblMessaggioImport.Text = "Importazione annullata"
            MessageBox.Show("Importazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        lblMessaggioImport.Text = "Importazione completata"
        ' Result(0) is the Boolean set in DoWork, and on failure Result(1) holds the exception
        ' message.
        If e.Result(0) Then
            MessageBox.Show("Importazione completata con successo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Importazione completata con errori:" & e.Result(1), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub frmEnterpriseTASIImporta_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bckImport.IsBusy Then
            MessageBox.Show("Impossibile chiudere, importazione in corso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Closing is refused while the worker runs, because the completion handler still needs
            ' the form's controls.
            e.Cancel = True
        End If
    End Sub

    Private Sub btnSalvaIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaIn.Click
        Dim mySaveDialog As New SaveFileDialog
        mySaveDialog.Filter = "File log errori|*.log"
        mySaveDialog.Title = "Salvare il file log con nome"
        If mySaveDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtFileLog.Text = mySaveDialog.FileName
        End If
    End Sub


    Private Sub frmEnterpriseTASIImporta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        InizializzaConnessioneDatabase()

        ' This sets the idle state at startup: the start button is visible, the cancel button is
        ' hidden and the browse buttons are enabled.
        BloccaForm(False)
    End Sub
End Class
