' Three browse buttons share one handler that fills the matching text box. The start button
' requires all three files to exist and a confirmation. It then creates a fresh TARSUGestionale in
' mImport, subscribes to its progress event and passes the log path and the three file paths to
' the background worker. The worker calls ImportaDati with that array in a fixed order. The
' completion handler reads ImportAnnullato and ImportNumeroErrori from the same mImport to word
' the outcome, and the cancel button calls AnnullaImport on that instance.
Imports System.IO

''' <summary>
''' Import of the waste-tax management data in the layout of three ';'-separated text files
''' (declarations, properties, taxpayers) through TARSUGestionale.ImportaDati. Each file replaces
''' its table; lines that cannot be imported are written to a log next to the declarations file.
''' The import runs in the background and can be cancelled.
''' </summary>
Public Class frmImportGestionaleTarsu

    ''' <summary>
    ''' The field is replaced by a new instance on each start. It is shared by DoWork, the cancel
    ''' button and RunWorkerCompleted, so all three act on the import currently running or last run.
    ''' </summary>
    Private mImport As TARSUGestionale

    Private Sub Sfoglia_Click(sender As Object, e As EventArgs) Handles btnSfogliaDenunce.Click, btnSfogliaOggetti.Click, btnSfogliaContribuenti.Click
        ' Any sender other than the first two buttons falls through to txtContribuenti.
        Dim txt As TextBox = If(sender Is btnSfogliaDenunce, txtDenunce, If(sender Is btnSfogliaOggetti, txtOggetti, txtContribuenti))
        dlgFile.Filter = "File di testo|*.txt;*.csv|Tutti i file|*.*"
        If dlgFile.ShowDialog(Me) = DialogResult.OK Then txt.Text = dlgFile.FileName
    End Sub

    Private Sub btnAvvia_Click(sender As Object, e As EventArgs) Handles btnAvvia.Click
        For Each txt In {txtDenunce, txtOggetti, txtContribuenti}
            If Not File.Exists(txt.Text) Then
                MessageBox.Show("Selezionare i tre file da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Next
        ' The check runs only after all three files exist. Answering No leaves the buttons and
        ' mImport untouched.
        If MessageBox.Show("I dati del gestionale TARSU già presenti saranno sostituiti. Continuare?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub
        btnAvvia.Enabled = False
        btnAnnulla.Enabled = True
        mImport = New TARSUGestionale
        AddHandler mImport.MessaggioImport, AddressOf MostraAvanzamento
        ' The log goes in the declarations file's folder. For example, dati\denunce.txt gives
        ' dati\ImportGestionaleTarsu_errori.log.
        Dim fileLog = Path.Combine(Path.GetDirectoryName(txtDenunce.Text), "ImportGestionaleTarsu_errori.log")
        ' The array order is log, declarations, properties, taxpayers. DoWork passes a(0) to a(3)
        ' to ImportaDati in that order, so both places must change together.
        bckImport.RunWorkerAsync(New String() {fileLog, txtDenunce.Text, txtOggetti.Text, txtContribuenti.Text})
    End Sub

    Private Sub bckImport_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckImport.DoWork
        Dim a = CType(e.Argument, String())
        mImport.ImportaDati(a(0), a(1), a(2), a(3))
        ' The log path is returned so that the completion message can name it.
        e.Result = a(0)
    End Sub

    Private Sub MostraAvanzamento(messaggio As String, corrente As Integer, max As Integer, numErrori As Integer)
        Fn.EseguiThreadForm(Me, Sub()
                                    lblMessaggio.Text = messaggio & " - errori: " & numErrori.ToString
                                    ' Maximum is at least 1, and Value is clamped into 0..Maximum
                                    ' so that an out-of-range count never reaches the ProgressBar.
                                    ' For example, max 0 and corrente 5 give Maximum 1 and Value
                                    ' 1.
                                    prgImport.Maximum = Math.Max(max, 1)
                                    prgImport.Value = Math.Min(Math.Max(corrente, 0), prgImport.Maximum)
                                End Sub)
    End Sub

    Private Sub bckImport_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckImport.RunWorkerCompleted
        btnAvvia.Enabled = True
        btnAnnulla.Enabled = False
        If e.Error IsNot Nothing Then
            lblMessaggio.Text = "Importazione interrotta"
            MessageBox.Show("Errore durante l'importazione: " & e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf mImport.ImportAnnullato Then
            lblMessaggio.Text = "Importazione annullata"
        Else
            lblMessaggio.Text = "Importazione completata con " & mImport.ImportNumeroErrori.ToString & " errori"
            ' The log file is named only when at least one line failed.
            If mImport.ImportNumeroErrori > 0 Then lblMessaggio.Text &= " (elenco nel file " & CStr(e.Result) & ")"
        End If
    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ' This asks the current importer to stop. The outcome appears as "annullata" once
        ' RunWorkerCompleted sees ImportAnnullato.
        mImport.AnnullaImport()
    End Sub

    Private Sub frmImportGestionaleTarsu_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The window stays open while the import runs.
        e.Cancel = bckImport.IsBusy
    End Sub

End Class
