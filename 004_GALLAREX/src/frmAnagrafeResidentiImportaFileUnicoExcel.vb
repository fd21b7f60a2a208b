' Windows form that imports a single Excel file of registered residents for a chosen year, with an
' error log path and an option to clear existing data. The start button validates the inputs, asks
' for confirmation, then hands the paths, year and flag to a BackgroundWorker that calls
' ImportaDati on the shared import object. That object's MessaggioImport event updates the
' progress bar and label through the UI thread. When the worker finishes, the controls are
' re-enabled and the user is told whether the run was cancelled, succeeded or failed.
Imports Utility
Imports Anagrafe
Public Class frmAnagrafeResidentiImportaFileUnicoExcel


    ''' <summary>
    ''' Shared by the UI thread and the worker thread: the worker runs ImportaDati on it, the cancel
    ''' button calls AnnullaImport on it, and its ImportAnnullato flag is read after the run ends.
    ''' </summary>
    Private WithEvents myAnagrafeResidenti As New AnagrafeResidentiFileUnicoExcel

#Region "Form"

    Private Sub frmEnterpriseAnagrafeResidentiImporta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The database connection is initialised when the form loads, before any import can start.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
    End Sub

    Private Sub btnSfogliaAnagrafeResidenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaAnagrafeResidenti.Click
        Dim fd As New System.Windows.Forms.OpenFileDialog
        fd.Filter = "File anagrafe residenti|*.xls;*.xlsx"
        fd.Title = "Selezionare il file contenente l'anagrafe residenti"
        fd.Multiselect = False
        If (fd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Me.txtPathAnagrafeResidenti.Text = fd.FileName
        End If
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, focusing the field at fault. A
    ''' year is first tested for blank text, then with Fn.isLong. The return type is not declared,
    ''' but the caller uses the result as a Boolean.
    ''' </summary>
    Public Function ControllaFileImportare()
        If (String.IsNullOrWhiteSpace(txtPathAnagrafeResidenti.Text)) Then
            System.Windows.Forms.MessageBox.Show("Selezionare il file TABELLA ANAGRAFE RESIDENTI da importare", "Attenzione", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            txtPathAnagrafeResidenti.Focus()
            Return False
        ElseIf Not (System.IO.File.Exists(Me.txtPathAnagrafeResidenti.Text)) Then
            System.Windows.Forms.MessageBox.Show("Il file TABELLA ANAGRAFE RESIDENTI da importare non è stato trovato", "Attenzione", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            txtPathAnagrafeResidenti.Focus()
            Return False
        ElseIf (String.IsNullOrWhiteSpace(txtFileLog.Text)) Then
            System.Windows.Forms.MessageBox.Show("Selezionare un percorso per il file LOG", "Attenzione", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            txtFileLog.Focus()
            Return False
        ElseIf (txtAnnoImportazione.Text.Trim() = "") Then
            System.Windows.Forms.MessageBox.Show("Inserire un anno per cui costruire la fotografia dell'anagrafe residenti", "Attenzione", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            txtAnnoImportazione.Focus()
            Return False
        ElseIf Not (Fn.isLong(Me.txtAnnoImportazione.Text, False)) Then
            System.Windows.Forms.MessageBox.Show("Anno d'importazione non valido", "Attenzione", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
            txtAnnoImportazione.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        If Not ControllaFileImportare() Then
            Exit Sub
        End If

        If (System.Windows.Forms.MessageBox.Show("Avviare l'import dei file?", "Attenzione", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes) Then
            Exit Sub
        End If

        Me.lblMessaggioImport.Text = "Caricamento in corso..."
        ' The argument array order (log path, Excel path, year text, clear flag) must match the
        ' indices that DoWork unpacks. Control values are read here on the UI thread so the worker
        ' never touches the controls.
        Me.bckImport.RunWorkerAsync(New Object() {txtFileLog.Text, txtPathAnagrafeResidenti.Text, txtAnnoImportazione.Text, chkSvuotaDatiEsistenti.Checked})

        ' Disabilito parecchie cose
        Me.btnAnnullaImport.Visible = True
        ' Inputs stay locked while the worker runs so their values cannot change mid-import.
        ' RunWorkerCompleted undoes each of these changes.
        Me.btnAvviaImport.Visible = False
        Me.txtAnnoImportazione.Enabled = False
        Me.btnSalvaIn.Enabled = False

        ' Blocco i pulsanti di selezione dei file e dei path
        Me.chkSvuotaDatiEsistenti.Enabled = False

        Me.btnSfogliaAnagrafeResidenti.Enabled = False

    End Sub

    Private Sub btnAnnullaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaImport.Click
        If (System.Windows.Forms.MessageBox.Show("Annullare l'importazione in corso?", "Attenzione", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes) Then
            Exit Sub
        End If

        ' Cancelling goes through the import object rather than the worker's CancelAsync, so the
        ' worker only ends when ImportaDati returns.
        myAnagrafeResidenti.AnnullaImport()
    End Sub

    Private Sub bckImport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckImport.DoWork
        Try

            Dim argomenti As Object() = CType(e.Argument, Object())
            ' This call runs on the worker thread.
            myAnagrafeResidenti.ImportaDati(CStr(argomenti(0)), CStr(argomenti(1)), CStr(argomenti(2)), CBool(argomenti(3)))

            ' The result is always a two-item array {success, message}. Exceptions are caught and
            ' reported through it, so RunWorkerCompleted never needs e.Error.
            e.Result = New Object() {True, ""}

        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    Public Sub myAnagrafeContribuenti_MessaggioImport(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer) Handles myAnagrafeResidenti.MessaggioImport
        If (Me.InvokeRequired) Then
            ' The event can fire on the worker thread, so the handler calls itself again on the UI
            ' thread with the same four arguments. numErrori is passed along but never shown.
            Me.Invoke(New AnagrafeResidentiFilesAnnuali.MessaggioImportDelegato(AddressOf myAnagrafeContribuenti_MessaggioImport), New Object() {messaggio, corrente, max, numErrori})
            Exit Sub
        End If

        ' Maximum is set before Value so a larger position fits the new range. For example, if the
        ' old maximum was 100, setting max 500 first lets corrente 300 be accepted.
        Me.pbarImport.Maximum = max
        Me.pbarImport.Value = corrente
        Me.lblMessaggioImport.Text = messaggio

    End Sub

    Private Sub bckImport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckImport.RunWorkerCompleted
        ' Riabilito parecchie cose
        Me.btnAnnullaImport.Visible = False
        Me.btnAvviaImport.Visible = True
        Me.txtAnnoImportazione.Enabled = True
        Me.btnSalvaIn.Enabled = True

        Me.chkSvuotaDatiEsistenti.Enabled = True

        Me.btnSfogliaAnagrafeResidenti.Enabled = True

        ' The bar is shown as full whatever the outcome.
        Me.pbarImport.Maximum = 1
        Me.pbarImport.Value = 1

        ' Cancellation is checked before e.Result, so a cancelled run reports "annullata" even if
        ' ImportaDati returned normally.
        If (myAnagrafeResidenti.ImportAnnullato) Then
            Me.lblMessaggioImport.Text = "Importazione annullata"
            System.Windows.Forms.MessageBox.Show("Importazione annullata", "Attenzione", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            Exit Sub
        End If

        Me.lblMessaggioImport.Text = "Sincronizzazione completata"

        ' e.Result(0) holds the Boolean from DoWork, read late-bound from the Object array.
        If (e.Result(0)) Then
            System.Windows.Forms.MessageBox.Show("Importazione completata con successo", "Attenzione", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        Else
            System.Windows.Forms.MessageBox.Show("Importazione completata con errori:" & e.Result(1), "Attenzione", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
        End If

    End Sub

    Private Sub frmEnterpriseICIImporta_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is refused while the worker is busy, because the worker still updates this form
        ' through Invoke.
        If (Me.bckImport.IsBusy) Then
            System.Windows.Forms.MessageBox.Show("Impossibile chiudere, importazione in corso", "Attenzione", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub btnSalvaIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaIn.Click
        Dim sd As New System.Windows.Forms.SaveFileDialog
        ' This only picks the log path. The file is written by the import object during
        ' ImportaDati.
        sd.Filter = "File log errori|*.log"
        sd.Title = "Salvare il file log con nome"

        If (sd.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Me.txtFileLog.Text = sd.FileName
        End If

    End Sub


#End Region
End Class
