' The user picks one or more XML files, and the start button checks that every path exists before
' passing the array to the background worker. The worker imports the files one after another
' through a single TarsuImport and collects the value each ImportaFile call returns. Messages
' raised by the importer go to MostraMessaggio. The completion handler re-enables the button and
' shows either the error or the joined list of returned values.
Imports System.IO

''' <summary>
''' Import of one or more files of the metric data for the waste tax into the Leggi Tarsu
''' database through TarsuImport: each file becomes a supply of its own, shown in the flow
''' summary. The import runs in the background.
''' </summary>
Public Class frmImportDatiMetriciTarsu

    Private Sub btnSfogliaFile_Click(sender As Object, e As EventArgs) Handles btnSfogliaFile.Click
        dlgFile.Filter = "File XML|*.xml|Tutti i file|*.*"
        dlgFile.Multiselect = True
        ' The paths are joined with ';', which is the separator btnAvvia_Click splits on.
        If dlgFile.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = String.Join(";", dlgFile.FileNames)
    End Sub

    Private Sub btnAvvia_Click(sender As Object, e As EventArgs) Handles btnAvvia.Click
        ' Blank entries are dropped, for example the one after a trailing ';'. An empty box gives
        ' zero files and shows the warning.
        Dim files = txtFile.Text.Split(";"c).Where(Function(f) f.Trim <> "").ToArray()
        If files.Length = 0 OrElse Not files.All(Function(f) File.Exists(f)) Then
            MessageBox.Show("Selezionare i file da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The button stays disabled until RunWorkerCompleted, so a second click can't call
        ' RunWorkerAsync on a busy worker, which would throw.
        btnAvvia.Enabled = False
        bckImport.RunWorkerAsync(files)
    End Sub

    Private Sub bckImport_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckImport.DoWork
        Dim import As New TarsuImport
        AddHandler import.MessaggioImport, AddressOf MostraMessaggio
        Dim flussi As New List(Of String)
        ' Files are imported in the order they were selected. An exception from any file ends the
        ' loop, skips the remaining files and arrives in RunWorkerCompleted as e.Error.
        For Each f In CType(e.Argument, String())
            flussi.Add(import.ImportaFile(f))
        Next
        e.Result = "Importazione completata: flussi " & String.Join(", ", flussi)
    End Sub

    Private Sub MostraMessaggio(messaggio As String)
        Fn.EseguiThreadForm(Me, Sub() lblMessaggio.Text = messaggio)
    End Sub

    Private Sub bckImport_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckImport.RunWorkerCompleted
        btnAvvia.Enabled = True
        ' e.Error is checked first because reading e.Result after the worker failed throws.
        If e.Error IsNot Nothing Then
            lblMessaggio.Text = "Importazione interrotta"
            MessageBox.Show("Errore durante l'importazione: " & e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            lblMessaggio.Text = CStr(e.Result)
        End If
    End Sub

    Private Sub frmImportDatiMetriciTarsu_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = bckImport.IsBusy
    End Sub

End Class
