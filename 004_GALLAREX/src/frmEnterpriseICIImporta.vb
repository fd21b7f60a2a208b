''' <summary>
''' Import of the ICI management data from four ';'-separated text files (dichiarazioni, oggetti,
''' agevolazioni, contribuenti) through ICIGestionaleImportPiuTipologie.ImportaDati: each file
''' replaces its table, all in one transaction; the lines it cannot import go to the log file.
''' The import runs on a background worker; the model's messages drive the progress bar and the
''' error count, ANNULLA asks the model to stop after the current line.
''' </summary>
Public Class frmEnterpriseICIImporta

    ''' <summary>
    ''' Set in AvviaImport and cleared in RunWorkerCompleted; while it is True, FormClosing cancels
    ''' every close.
    ''' </summary>
    Private importInCorso As Boolean = False

    ''' <summary>
    ''' WithEvents lets the Handles clause below receive MessaggioImport; the worker, ANNULLA and
    ''' the final error count all use this one instance.
    ''' </summary>
    Private WithEvents impFlus As New ICIGestionaleImportPiuTipologie

    Private Sub frmEnterpriseICIImporta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
    End Sub

    ''' <summary>
    ''' One dialog serves all four boxes; cancelling it leaves the box unchanged.
    ''' </summary>
    Private Sub SfogliaFile(ByVal txt As TextBox)
        If ofdFile.ShowDialog() = DialogResult.OK Then
            txt.Text = ofdFile.FileName
        End If
    End Sub

    Private Sub btnSfogliaDichiarazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaDichiarazioni.Click
        SfogliaFile(txtDichiarazioni)
    End Sub

    Private Sub btnSfogliaOggetti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaOggetti.Click
        SfogliaFile(txtOggetti)
    End Sub

    Private Sub btnSfogliaAgevolazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaAgevolazioni.Click
        SfogliaFile(txtAgevolazioni)
    End Sub

    Private Sub btnSfogliaContribuenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaContribuenti.Click
        SfogliaFile(txtContribuenti)
    End Sub

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        ' All four files are required; the checks stop at the first missing one and focus its
        ' browse button, and an empty box also fails File.Exists.
        If Not IO.File.Exists(txtDichiarazioni.Text) Then
            MessageBox.Show("Selezionare il file delle dichiarazioni", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSfogliaDichiarazioni.Focus()
            Exit Sub
        End If
        If Not IO.File.Exists(txtOggetti.Text) Then
            MessageBox.Show("Selezionare il file degli oggetti", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSfogliaOggetti.Focus()
            Exit Sub
        End If
        If Not IO.File.Exists(txtAgevolazioni.Text) Then
            MessageBox.Show("Selezionare il file delle agevolazioni", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSfogliaAgevolazioni.Focus()
            Exit Sub
        End If
        If Not IO.File.Exists(txtContribuenti.Text) Then
            MessageBox.Show("Selezionare il file dei contribuenti", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSfogliaContribuenti.Focus()
            Exit Sub
        End If
        ' The log path is asked before the confirmation; cancelling either dialog returns with
        ' nothing started.
        Dim dlg As New SaveFileDialog()
        dlg.Title = "Salvataggio file di LOG per gli eventuali errori d'importazione"
        dlg.Filter = "Log errori (*.log)|*.log"
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        If MessageBox.Show("I dati del gestionale ICI già presenti saranno sostituiti. Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            AvviaImport(dlg.FileName, txtDichiarazioni.Text, txtOggetti.Text, txtAgevolazioni.Text, txtContribuenti.Text)
        End If
    End Sub

    ''' <summary>
    ''' Locks the screen (it refuses to close while the worker runs) and hands the files to the
    ''' worker.
    ''' </summary>
    Friend Sub AvviaImport(ByVal fileLog As String, ByVal pathDichiarazioni As String, ByVal pathOggetti As String, ByVal pathAgevolazioni As String, ByVal pathContribuenti As String)
        ' The flag is raised before the worker starts, so a close request during the run is
        ' already refused.
        importInCorso = True
        btnAvviaImport.Enabled = False
        btnChiudi.Enabled = False
        ' ANNULLA is enabled only while a run is in progress.
        btnAnnulla.Enabled = True
        btnSfogliaDichiarazioni.Enabled = False
        btnSfogliaOggetti.Enabled = False
        btnSfogliaAgevolazioni.Enabled = False
        btnSfogliaContribuenti.Enabled = False
        lblErrori.Text = "Errori: 0"
        ' The arguments are packed as log, dichiarazioni, oggetti, agevolazioni, contribuenti;
        ' DoWork reads them back by the same indexes, so the two orders must match.
        bwkImport.RunWorkerAsync(New Object() {fileLog, pathDichiarazioni, pathOggetti, pathAgevolazioni, pathContribuenti})
    End Sub

    Private Sub bwkImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        Dim args As Object() = CType(e.Argument, Object())
        ' This runs on the worker thread; an exception thrown here reaches RunWorkerCompleted as
        ' e.Error.
        impFlus.ImportaDati(CStr(args(0)), CStr(args(1)), CStr(args(2)), CStr(args(3)), CStr(args(4)))
    End Sub

    Private Sub impFlus_MessaggioImport(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer) Handles impFlus.MessaggioImport
        ' The model raises its messages on the worker thread; Invoke calls this same handler again
        ' on the UI thread, and Exit Sub keeps the controls from being touched off it.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String, Integer, Integer, Integer)(AddressOf impFlus_MessaggioImport), messaggio, corrente, max, numErrori)
            Exit Sub
        End If
        lblMessaggio.Text = messaggio
        ' The maximum is at least 1 and the value is clamped into 0..Maximum, which a ProgressBar
        ' requires: max 0 gives Maximum 1, corrente 120 with max 100 gives 100, corrente -1 gives
        ' 0.
        ProgressBar1.Maximum = Math.Max(max, 1)
        ProgressBar1.Value = Math.Min(Math.Max(corrente, 0), ProgressBar1.Maximum)
        lblErrori.Text = "Errori: " & numErrori.ToString
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        ' This only asks the model to stop; the screen is unlocked later, when the worker ends and
        ' RunWorkerCompleted runs.
        impFlus.AnnullaImport()
    End Sub

    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        ' Controls and flag are restored in both outcomes, before any message is shown.
        btnAvviaImport.Enabled = True
        btnChiudi.Enabled = True
        btnAnnulla.Enabled = False
        btnSfogliaDichiarazioni.Enabled = True
        btnSfogliaOggetti.Enabled = True
        btnSfogliaAgevolazioni.Enabled = True
        btnSfogliaContribuenti.Enabled = True
        importInCorso = False
        If e.Error IsNot Nothing Then
            lblMessaggio.Text = "Import non riuscito"
            MessageBox.Show("Import non riuscito: " & e.Error.Message & vbCrLf & "Nessun dato è stato modificato", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            lblMessaggio.Text = "Import terminato"
            ' The icon follows the count of discarded lines: 0 gives Information, any other count,
            ' e.g. 3, gives Warning.
            MessageBox.Show("Procedura di import terminata con " & impFlus.ImportNumeroErrori.ToString & " righe scartate, consultare il file di LOG per gli eventuali errori", "Import terminato", MessageBoxButtons.OK, If(impFlus.ImportNumeroErrori = 0, MessageBoxIcon.Information, MessageBoxIcon.Warning))
        End If
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing is refused while an import is running, including closing from the title bar.
    ''' </summary>
    Private Sub frmImport_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling here also blocks closing from the title bar while the worker runs.
        If importInCorso = True Then
            e.Cancel = True
        End If
    End Sub
End Class
