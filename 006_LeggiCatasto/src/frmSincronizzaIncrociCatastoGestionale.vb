''' <summary>
''' Builds the cadastre x ICI management cross-check table: the supply, the years and the steps are
''' chosen in frmSelezionaDatiIncrocio, then Sincronizzazione.SincronizzaIncrociCatastoGestionale
''' runs on a background worker with progress and cancel.
''' </summary>
Public Class frmSincronizzaIncrociCatastoGestionale

    ''' <summary>
    ''' The single Sincronizzazione instance carries both the chosen supply and years and the
    ''' AnnullaOperazione flag. The UI thread and the worker share it, and RunWorkerCompleted reads
    ''' the flag after the run to choose its message.
    ''' </summary>
    Private mySinc As New Sincronizzazione

    Private Sub btnAvviaSincronizzazione_Click(sender As Object, e As EventArgs) Handles btnAvviaSincronizzazione.Click
        Dim sel As New frmSelezionaDatiIncrocio
        ' Closing or cancelling the selection dialog starts nothing and leaves the previous
        ' settings in mySinc.
        If sel.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        mySinc.IDImportFlussoFabbricatiIncrociare = sel.IDImportFlussoSelezionato
        mySinc.AnnoUtenzeElettricheIncrociare = sel.AnnoUtenzeElettricheSelezionato
        mySinc.AnnoUtenzeGasIncrociare = sel.AnnoUtenzeGasSelezionato
        mySinc.AnnoAnagrafeResidentiIncrociare = sel.AnnoAnagrafeSelezionato
        mySinc.AnnoVersamentiICIIncrociare = sel.AnnoVersamentiICISelezionato
        mySinc.AnnoVersamentiTASIIncrociare = sel.AnnoVersamentiTASISelezionato
        mySinc.IncrociaICI = sel.IncrociaICI
        mySinc.IncrociaDOCFA = sel.IncrociaDOCFA
        mySinc.IncrociaPlanimetrie = sel.IncrociaPlanimetrie
        mySinc.IncrociaAltre = sel.IncrociaAltre
        ' The flag must be reset here because a run that was cancelled earlier left it True, and
        ' the completion handler would otherwise report this run as cancelled.
        mySinc.AnnullaOperazione = False
        ' Hiding the start button stops a second RunWorkerAsync while the worker is busy, which
        ' BackgroundWorker would reject with an exception.
        btnAnnullaOperazione.Visible = True
        btnAvviaSincronizzazione.Visible = False
        bckSincronizza.RunWorkerAsync()
    End Sub

    Private Sub bckSincronizza_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckSincronizza.DoWork
        ' The delegate is assigned on the worker thread, and SettaProgresso hands the control
        ' updates to the form's thread through Fn.EseguiThreadForm.
        mySinc.SettaProgresso = New Sincronizzazione.SettaProgressoDelegato(AddressOf SettaProgresso)
        mySinc.SincronizzaIncrociCatastoGestionale()
    End Sub

    Public Sub SettaProgresso(ByVal corrente As Integer, ByVal max As Integer, ByVal descrizione As String)
        Fn.EseguiThreadForm(Me, Sub()
                                    pbarStatoIncroci.Maximum = max
                                    ' A ProgressBar throws when Value exceeds Maximum, so the bar
                                    ' is clamped, while the percentage uses the raw values:
                                    ' corrente 1 of max 3 gives 33.33 before formatting.
                                    pbarStatoIncroci.Value = Math.Min(corrente, max)
                                    lblPercentuale.Text = Fn.FormattaVirgola(Math.Round((corrente / max) * 100, 2).ToString) & " %"
                                    lblDescrizione.Text = descrizione
                                End Sub)
    End Sub

    Private Sub bckSincronizza_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckSincronizza.RunWorkerCompleted
        ' An error takes precedence over a cancellation, and its message is appended directly
        ' after the colon.
        If e.Error IsNot Nothing Then
            MessageBox.Show("Si è verificato il seguente errore durante l'incrocio dei dati:" & e.Error.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf mySinc.AnnullaOperazione Then
            MessageBox.Show("Sincronizzazione annullata", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            MessageBox.Show("Sincronizzazione avvenuta con successo", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        btnAnnullaOperazione.Visible = False
        btnAvviaSincronizzazione.Visible = True
    End Sub

    Private Sub btnAnnullaOperazione_Click(sender As Object, e As EventArgs) Handles btnAnnullaOperazione.Click
        If MessageBox.Show("Annullare l'operazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' This only raises the flag; the run ends as soon as
            ' SincronizzaIncrociCatastoGestionale reads it.
            mySinc.AnnullaOperazione = True
        End If
    End Sub

    Private Sub frmSincronizzaIncrociCatastoGestionale_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is refused while the worker runs, so the form's controls still exist for the
        ' progress callbacks.
        If bckSincronizza.IsBusy Then
            MessageBox.Show("E' in corso la procedura di sincronizzazione." & vbCrLf & "Fare click sul pulsante ANNULLA per terminare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End If
    End Sub

End Class
