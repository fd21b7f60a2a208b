' Imports a spreadsheet of ISEE registry data in LAC layout into the Enterprise database through
' an AnagrafeISEEFileLAC instance. The user picks the .xls source, a log file path and a year,
' then starts the run. ControllaFileImportare validates the inputs, and a BackgroundWorker then
' calls ImportaDati off the UI thread while MessaggioImport events drive the progress bar.
' Cancelling goes through AnnullaImport. RunWorkerCompleted restores the controls and reports the
' outcome from the ImportAnnullato flag and a two-element result array.
Imports Orm
Imports Orm.Data
Imports System.ComponentModel
Imports System.IO
Public Class frmEnterpriseAnagrafeISEEImportaFileLAC
    Inherits GallarexForm
    ''' <summary>
    ''' Shared by the UI and the worker thread; WithEvents lets the MessaggioImport handler below
    ''' attach to it.
    ''' </summary>
    Private WithEvents myAnagrafeResidenti As New AnagrafeISEEFileLAC

    Private Sub frmEnterpriseAnagrafeISEEImportaFileLAC_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The Enterprise connection is set up on load, before any import can start.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
    End Sub

    Private Sub btnSfogliaAnagrafeISEE_Click(sender As System.Object, e As System.EventArgs) Handles btnSfogliaAnagrafeISEE.Click
        Dim OpenFileDialog1 As New OpenFileDialog

        OpenFileDialog1.Filter = "File anagrafe ISEE|*.xls"
        OpenFileDialog1.Title = "Selezionare il file contenente l'anagrafe ISEE nel tracciato LAC"
        OpenFileDialog1.Multiselect = False

        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtPathAnagrafeISEE.Text = OpenFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, warning the user and focusing the
    ''' offending field. The log path is not checked here.
    ''' </summary>
    Public Function ControllaFileImportare()
        If txtPathAnagrafeISEE.Text = "" Then
            MessageBox.Show("Selezionare il file LAC da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPathAnagrafeISEE.Focus()
            Return False
        End If

        If Not File.Exists(txtPathAnagrafeISEE.Text) Then
            MessageBox.Show("Il file LAC da importare non è stato trovato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPathAnagrafeISEE.Focus()
            Return False
        End If

        ' Trimmed, so whitespace-only input counts as empty; the next check uses the untrimmed
        ' text.
        If txtAnnoImportazione.Text.Trim = "" Then
            Windows.Forms.MessageBox.Show("Inserire un anno per cui costruire la fotografia dell'anagrafe LAC", "Attenzione", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            txtAnnoImportazione.Focus()
            Return False
        End If

        If Not Fn.isLong(txtAnnoImportazione.Text, False) Then
            Windows.Forms.MessageBox.Show("Anno d'importazione non valido", "Attenzione", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            txtAnnoImportazione.Focus()
            Return False
        End If


        Return True
    End Function

    Private Sub btnAvviaImport_Click(sender As System.Object, e As System.EventArgs) Handles btnAvviaImport.Click
        If Not ControllaFileImportare() Then Exit Sub

        If MessageBox.Show("Avviare l'import dei file?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Me.lblMessaggioImport.Text = "Caricamento in corso..."

            ' The buttons are swapped so the user cannot start the worker a second time while it
            ' is busy. The inputs are disabled for the whole run.
            bckImport.RunWorkerAsync()

            Me.btnAnnullaImport.Visible = True
            Me.btnAvviaImport.Visible = False

            Me.txtAnnoImportazione.Enabled = False
            Me.btnSalvaIn.Enabled = False
            Me.chkSvuotaDatiEsistenti.Enabled = False
            Me.btnSfogliaAnagrafeISEE.Enabled = False
        End If
    End Sub

    Private Sub btnAnnullaImport_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnullaImport.Click
        If MessageBox.Show("Annullare l'importazione in corso?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Only signals the import object. The worker finishes on its own, and
            ' RunWorkerCompleted reads ImportAnnullato to tell a cancel from a normal end.
            myAnagrafeResidenti.AnnullaImport()
        End If
    End Sub

    ''' <summary>
    ''' Exceptions are caught and packed into Result as {success, message}, so the completion
    ''' handler reads them from Result instead of e.Error.
    ''' </summary>
    Private Sub bckImport_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckImport.DoWork
        Try
            myAnagrafeResidenti.ImportaDati(txtFileLog.Text, txtPathAnagrafeISEE.Text, txtAnnoImportazione.Text, Me.chkSvuotaDatiEsistenti.Checked)

            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    ''' <summary>
    ''' Raised from the worker thread. Off the UI thread it calls itself again through Invoke with
    ''' the same arguments. numErrori is not used here. Maximum is set before Value because a
    ''' ProgressBar rejects a Value outside its range. For example, with max 500 and corrente 10,
    ''' setting Value first could exceed the old Maximum.
    ''' </summary>
    Public Sub myAnagrafeContribuenti_MessaggioImport(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer) Handles myAnagrafeResidenti.MessaggioImport
        If Me.InvokeRequired Then
            Me.Invoke(New AnagrafeISEEFileLAC.MessaggioImportDelegato(AddressOf myAnagrafeContribuenti_MessaggioImport), messaggio, corrente, max, numErrori)
        Else
            pbarImport.Maximum = max
            pbarImport.Value = corrente
            lblMessaggioImport.Text = messaggio
        End If
    End Sub

    Private Sub bckImport_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckImport.RunWorkerCompleted
        Me.btnAnnullaImport.Visible = False
        Me.btnAvviaImport.Visible = True

        Me.txtAnnoImportazione.Enabled = True
        Me.btnSalvaIn.Enabled = True
        Me.chkSvuotaDatiEsistenti.Enabled = True
        Me.btnSfogliaAnagrafeISEE.Enabled = True

        ' Shows a full bar (1 of 1) whatever the outcome; Maximum is set first so Value 1 is in
        ' range.
        pbarImport.Maximum = 1
        pbarImport.Value = 1

        ' Cancellation is tested first, so a cancelled run never shows the error message even if
        ' Result holds one.
        If myAnagrafeResidenti.ImportAnnullato Then
            lblMessaggioImport.Text = "Importazione annullata"
            MessageBox.Show("Importazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            lblMessaggioImport.Text = "Importazione completata"

            ' Element 0 is the Boolean set in DoWork, and element 1 is the exception message
            ' appended after the colon.
            If e.Result(0) Then
                MessageBox.Show("Importazione completata con successo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Importazione completata con errori:" & e.Result(1), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub frmEnterpriseICIImporta_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Keeps the form alive while the worker and its events still update its controls.
        If bckImport.IsBusy Then
            MessageBox.Show("Impossibile chiudere, importazione in corso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Only stores the chosen path; it is passed to ImportaDati as its first argument.
    ''' </summary>
    Private Sub btnSalvaIn_Click(sender As System.Object, e As System.EventArgs) Handles btnSalvaIn.Click
        Dim SaveFileDialog1 As New SaveFileDialog

        SaveFileDialog1.Filter = "File log errori|*.log"
        SaveFileDialog1.Title = "Salvare il file log con nome"

        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.txtFileLog.Text = SaveFileDialog1.FileName
        End If
    End Sub

End Class
