' Exports a batch of inspection records to PDF files in a chosen folder on a background worker,
' with a progress bar and an error log. The caller sets the data table and the destination path,
' then starts processing. The worker sorts the rows by fiscal code and exports each one. Failures
' are counted and written to the log. The completion handler reports the outcome and closes the
' form, which cannot be closed while the worker is running.
Imports GALLAREX.Model.Moduli
Imports System.IO
Imports System.Threading

Namespace Forms.Moduli.Accertamenti
Public Class frmEsportazioneMassiva

    ''' <summary>
    ''' Must be set before the worker starts, with columns CodiceFiscale, IDAccertamento, Cognome,
    ''' Nome and Denominazione.
    ''' </summary>
    Property AccertamentiEsportare As DataTable

    ''' <summary>
    ''' Raised by the worker thread, read by the progress text and the completion message, and never
    ''' reset.
    ''' </summary>
    Public Property ConteggioErrori As Integer = 0

    Private _percorso As String
    Property Percorso As String
        Get
            Return _percorso
        End Get
        Set(ByVal value As String)
            _percorso = value
            ' Also updates a label, so the setter must run on the UI thread.
            lblPercorsoDestinazione.Text = value
        End Set
    End Property


    ''' <summary>
    ''' Avvia l'elaborazione in background
    ''' </summary>
    Public Sub AvviaElaborazion()
        ' One step per row, so the bar fills exactly when every row has been handled.
        pbarAvanzamento.Maximum = AccertamentiEsportare.Rows.Count
        pbarAvanzamento.Value = 0
        bckBacground.RunWorkerAsync()
    End Sub

    Private Sub bckBacground_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckBacground.DoWork

        Dim nomeFile As String = "err_{0}.log"
        Dim nomeCompletoFile As String = String.Format(nomeFile, Date.Now.ToString("yyyyMMddHHmmss"))
        ' The name carries the current time down to the second, and the file is created even when
        ' no export fails.
        Dim fileLog As StreamWriter = New StreamWriter(Path.Combine(Percorso, nomeCompletoFile))
        Dim codiceFiscaleCorrente As String = String.Empty
        Dim versioneCorrente = 0

        ' Sorting groups rows by fiscal code so the version counter can number them: three rows
        ' for one code get versions 1, 2 and 3, and the next code restarts at 1.
        For Each row In AccertamentiEsportare.AsEnumerable().OrderBy(Function(x) x.Field(Of String)("CodiceFiscale"))

            Thread.Sleep(2000)

            If codiceFiscaleCorrente <> row("CodiceFiscale").ToString() Then
                codiceFiscaleCorrente = row("CodiceFiscale").ToString()
                versioneCorrente = 1
            Else
                versioneCorrente += 1
            End If

            Try
                ' Progress advances before the export, so the count includes the row in progress.
                Fn.EseguiThreadForm(Me, Sub()
                                            pbarAvanzamento.Value += 1
                                            lblDescrizioneAvanzamento.Text = "Elaborazione accertamento " + pbarAvanzamento.Value.ToString() + " di " + CStr(pbarAvanzamento.Maximum) + If(ConteggioErrori > 0, " con " + ConteggioErrori.ToString() + " errori", "")
                                        End Sub)


                Model.Moduli.Accertamenti.Accertamento.EsportaPDF(row("IDAccertamento").ToString(), versioneCorrente, Percorso)
            Catch ex As Exception
                ' A failed row is logged as one pipe-separated line, and the loop moves on to the
                ' next row.
                ConteggioErrori += 1
                fileLog.WriteLine(row("IDAccertamento").ToString() & "|" & row("Cognome").ToString() & "|" & row("Nome").ToString() & "|" & row("Denominazione").ToString() & "|" & ex.Message)

            End Try
            ' Cancellation is checked only after a row completes, so the current export always
            ' finishes.
            If CType(sender, System.ComponentModel.BackgroundWorker).CancellationPending Then
                e.Cancel = True
                Exit For
            End If
        Next

        fileLog.Close()

    End Sub

    Private Sub bckBacground_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckBacground.RunWorkerCompleted
        If e.Cancelled = True Then
            MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf ConteggioErrori = 0 Then
            MessageBox.Show("Elaborazione completata con successo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Elaborazione completata con errori. Consultare il file err.log per dettagli", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' Runs after the worker has finished, so the closing guard does not block it.
        Me.Close()

    End Sub

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        ' Any answer other than No requests cancellation.
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo) <> System.Windows.Forms.DialogResult.No Then
            bckBacground.CancelAsync()
        End If
    End Sub


    Private Sub frmEsportazioneMassiva_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bckBacground.IsBusy Then
            MessageBox.Show("Impossibile chiudere, elaborazione in corso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End If
    End Sub

End Class
End Namespace
