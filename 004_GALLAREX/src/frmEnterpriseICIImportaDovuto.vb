''' <summary>
''' Import of the ICI dovuto and versato ';'-separated text files through
''' ICIGestionaleImportPiuTipologie.ImportaDatiDovutoVersato: either file may be left blank, each
''' table is emptied first when asked, all in one transaction; the lines it cannot import go to the
''' log file.
''' The import runs on a background worker; the model's messages drive the progress bar and the
''' error count, ANNULLA asks the model to stop after the current line.
''' </summary>
Public Class frmEnterpriseICIImportaDovuto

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

    Private Sub frmEnterpriseICIImportaDovuto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
    End Sub

    ''' <summary>
    ''' One dialog serves both boxes; cancelling it leaves the box unchanged.
    ''' </summary>
    Private Sub SfogliaFile(ByVal txt As TextBox)
        If ofdFile.ShowDialog() = DialogResult.OK Then
            txt.Text = ofdFile.FileName
        End If
    End Sub

    Private Sub btnSfogliaDovuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaDovuto.Click
        SfogliaFile(txtDovuto)
    End Sub

    Private Sub btnSfogliaVersato_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaVersato.Click
        SfogliaFile(txtVersato)
    End Sub

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        ' At least one of the two files must be given; a blank box means that file is skipped.
        If txtDovuto.Text.Trim = "" And txtVersato.Text.Trim = "" Then
            MessageBox.Show("Selezionare almeno un file da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' A box that is not blank must point to an existing file; a blank one is not checked.
        If txtDovuto.Text.Trim <> "" AndAlso Not IO.File.Exists(txtDovuto.Text) Then
            MessageBox.Show("Il file dovuto indicato non esiste", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSfogliaDovuto.Focus()
            Exit Sub
        End If
        If txtVersato.Text.Trim <> "" AndAlso Not IO.File.Exists(txtVersato.Text) Then
            MessageBox.Show("Il file versato indicato non esiste", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSfogliaVersato.Focus()
            Exit Sub
        End If
        ' The log path is asked before the confirmation; cancelling either dialog returns with
        ' nothing started.
        Dim dlg As New SaveFileDialog()
        dlg.Title = "Salvataggio file di LOG per gli eventuali errori d'importazione"
        dlg.Filter = "Log errori (*.log)|*.log"
        If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
        If MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            AvviaImport(dlg.FileName, txtDovuto.Text, txtVersato.Text, chkEliminaDovuto.Checked, chkEliminaVersato.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Locks the screen (it refuses to close while the worker runs) and hands the files to the
    ''' worker.
    ''' </summary>
    Friend Sub AvviaImport(ByVal fileLog As String, ByVal pathDovuto As String, ByVal pathVersato As String, ByVal eliminaDovuto As Boolean, ByVal eliminaVersato As Boolean)
        ' The flag is raised before the worker starts, so a close request during the run is
        ' already refused.
        importInCorso = True
        btnAvviaImport.Enabled = False
        btnChiudi.Enabled = False
        btnAnnulla.Enabled = True
        btnSfogliaDovuto.Enabled = False
        btnSfogliaVersato.Enabled = False
        ' The delete options are locked too, keeping the screen matched to the run in progress.
        chkEliminaDovuto.Enabled = False
        chkEliminaVersato.Enabled = False
        lblErrori.Text = "Errori: 0"
        ' The arguments are packed as log, dovuto, versato, eliminaDovuto, eliminaVersato.
        bwkImport.RunWorkerAsync(New Object() {fileLog, pathDovuto, pathVersato, eliminaDovuto, eliminaVersato})
    End Sub

    Private Sub bwkImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        Dim args As Object() = CType(e.Argument, Object())
        ' The model takes each path next to its own delete flag, so the indexes are read as 0, 1,
        ' 3, 2, 4, not in packing order; changing either order means changing both.
        impFlus.ImportaDatiDovutoVersato(CStr(args(0)), CStr(args(1)), CBool(args(3)), CStr(args(2)), CBool(args(4)))
    End Sub

    Private Sub impFlus_MessaggioImport(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer) Handles impFlus.MessaggioImport
        ' The model raises its messages on the worker thread; Invoke calls this same handler again
        ' on the UI thread, and Exit Sub keeps the controls from being touched off it.
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String, Integer, Integer, Integer)(AddressOf impFlus_MessaggioImport), messaggio, corrente, max, numErrori)
            Exit Sub
        End If
        lblMessaggio.Text = messaggio
        ' The maximum is at least 1 and the value is clamped into 0..Maximum: max 0 gives Maximum
        ' 1, corrente 120 with max 100 gives 100.
        ProgressBar1.Maximum = Math.Max(max, 1)
        ProgressBar1.Value = Math.Min(Math.Max(corrente, 0), ProgressBar1.Maximum)
        lblErrori.Text = "Errori: " & numErrori.ToString
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        ' This only asks the model to stop; the screen is unlocked when the worker ends.
        impFlus.AnnullaImport()
    End Sub

    ''' <summary>
    ''' Controls and flag are restored in both outcomes, before any message is shown.
    ''' </summary>
    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        btnAvviaImport.Enabled = True
        btnChiudi.Enabled = True
        btnAnnulla.Enabled = False
        btnSfogliaDovuto.Enabled = True
        btnSfogliaVersato.Enabled = True
        chkEliminaDovuto.Enabled = True
        chkEliminaVersato.Enabled = True
        importInCorso = False
        If e.Error IsNot Nothing Then
            lblMessaggio.Text = "Import non riuscito"
            MessageBox.Show("Import non riuscito: " & e.Error.Message & vbCrLf & "Nessun dato è stato modificato", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            lblMessaggio.Text = "Import terminato"
            ' The icon follows the count of discarded lines: 0 gives Information, any other count
            ' gives Warning.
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
