''' <summary>
''' Exports to CSV the cross-check rows with their cadastre and management details (ReportExportIncrociSemplice), into one file or into four files split by
''' match outcome, with progress and cancel. DatiExport is the table shown by the cross-check grid.
''' </summary>
Public Class frmCSVExportIncrociSemplice

    Public Property DatiExport As DataTable

    Private exp As New ReportExportIncrociSemplice

    Private Sub btnSfoglia_Click(sender As Object, e As EventArgs) Handles btnSfoglia.Click
        Using sfd As New SaveFileDialog
            sfd.Filter = "File CSV (*.csv)|*.csv"
            If sfd.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = sfd.FileName
        End Using
    End Sub

    Private Sub btnEsporta_Click(sender As Object, e As EventArgs) Handles btnEsporta.Click
        ' The check ignores case, so "Dati.CSV" passes, while an empty box or "dati.txt" stops
        ' here.
        If Not txtFile.Text.ToLower.EndsWith(".csv") Then
            MessageBox.Show("Indicare il file CSV da creare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The table and a cleared cancel flag are set at each start, so an earlier cancel does not
        ' carry over.
        exp.DatiExport = DatiExport
        exp.AnnullaExport = False
        exp.AggiornaTestoProgress = AddressOf AggiornaTestoProgress
        btnEsporta.Visible = False
        btnAnnulla.Visible = True
        ' The choice and the path are packed by position (0 single-file flag, 1 path) for DoWork
        ' to unpack.
        bckExport.RunWorkerAsync(New Object() {rdbFileSingolo.Checked, txtFile.Text})
    End Sub

    Private Sub bckExport_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckExport.DoWork
        Dim fileSingolo As Boolean = CBool(e.Argument(0))
        Dim nomeFile As String = CStr(e.Argument(1))
        ' The flag and its negation request exactly one output mode; this export takes no filter
        ' on subjects without a tax code.
        exp.EsportaDati(fileSingolo, Not fileSingolo, nomeFile)
    End Sub

    Private Sub AggiornaTestoProgress(valCorrente As Integer, totale As Integer, descrizione As String)
        ' The callback runs on the worker, so the label goes through Fn.EseguiThreadForm; the
        ' counters are not shown.
        Fn.EseguiThreadForm(Me, Sub() lblProgresso.Text = descrizione)
    End Sub

    Private Sub bckExport_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckExport.RunWorkerCompleted
        btnEsporta.Visible = True
        btnAnnulla.Visible = False
        ' An error outranks cancel, so an export that throws after Annulla was clicked reports the
        ' error.
        If e.Error IsNot Nothing Then
            MessageBox.Show("Si è verificato il seguente errore durante l'esportazione:" & vbCrLf & e.Error.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf exp.AnnullaExport Then
            MessageBox.Show("Esportazione annullata", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            MessageBox.Show("Esportazione completata", "Completato", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnAnnulla_Click(sender As Object, e As EventArgs) Handles btnAnnulla.Click
        ' This only sets the flag that the exporter checks; the result appears in
        ' RunWorkerCompleted.
        exp.AnnullaExport = True
    End Sub

    Private Sub frmCSVExportIncrociSemplice_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Closing is refused while exporting, so the exporter is not left running without its
        ' form.
        If bckExport.IsBusy Then
            MessageBox.Show("Esportazione in corso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End If
    End Sub

End Class
