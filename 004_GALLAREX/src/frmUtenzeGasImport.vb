' Lets the user queue files, marks each one as new or already imported, and imports the new ones
' on a BackgroundWorker while the list shows the progress of each file. A single UtenzeGas
' instance, impFlus, checks files on the UI thread when they are added and imports them on the
' worker thread. The add button is disabled during a run, so the two uses never overlap. The
' ListView row holds all per-file state: column 0 is the name, 1 the directory, 2 the status text
' and 3 the ID of an earlier import. The worker reports through AggiornaImportato, which switches
' to the UI thread and finds the row again by rebuilding its path.
Imports System.IO
Public Class frmUtenzeGasImport

    ' Indica che il form sta effettuando un'operazione di import
    Private importInCorso As Boolean = False

    ''' <summary>
    ''' Shared between the add handler and the worker; its FlussoImportato and IDFlussoImportato
    ''' properties are read right after CaricaFile, so they describe the file just loaded.
    ''' </summary>
    Private WithEvents impFlus As New UtenzeGas

    ''' <summary>
    ''' The signature matches AggiornaImportato, so Invoke can call that same method again on the UI
    ''' thread.
    ''' </summary>
    Delegate Sub AggiornaImportatoDelegato(ByVal path As String, ByVal stato As Integer, ByVal err As String)

    Private agg As New AggiornaImportatoDelegato(AddressOf AggiornaImportato)

    ''' <summary>
    ''' Snapshot of one row taken on the UI thread, so the worker never reads the ListView.
    ''' </summary>
    Structure InformazioniFlusso
        Dim Path As String
        Dim IDImport As String
    End Structure

    ''' <summary>
    ''' The key is directory combined with name. It is compared as an exact, case-sensitive
    ''' string.
    ''' </summary>
    Public Function ControllaSeFilePresente(ByVal nome As String) As Boolean
        For Each itm As ListViewItem In lstFileImport.Items
            If IO.Path.Combine(itm.SubItems(1).Text, itm.SubItems(0).Text) = nome Then Return True
        Next

        Return False
    End Function

    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' RunWorkerCompleted does not enable btnAvviaImport again, so the first add after a
            ' run clears the finished rows and starts a new list.
            If btnAvviaImport.Enabled = False Then
                lstFileImport.Items.Clear()
                btnAvviaImport.Enabled = True
            End If

            For Each nomeFile As String In OpenFileDialog1.FileNames
                ' Files already in the list are skipped before CaricaFile, so picking the same
                ' file twice adds only one row.
                If Not ControllaSeFilePresente(nomeFile) Then
                    Dim fl As New FileInfo(nomeFile)
                    impFlus.CaricaFile(nomeFile)

                    If impFlus.FlussoImportato Then
                        ' The ID placed in column 3 is what later makes DoWork skip this row,
                        ' which keeps its orange text after the run.
                        Dim itm As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {fl.Name, fl.DirectoryName, "File già importato, impossibile importare", impFlus.IDFlussoImportato}))
                        itm.UseItemStyleForSubItems = False
                        itm.SubItems(2).ForeColor = Color.Orange

                        itm.SubItems(0).Font = New Drawing.Font(itm.Font, Drawing.FontStyle.Bold)
                        itm.SubItems(1).Font = New Drawing.Font(itm.Font, Drawing.FontStyle.Bold)
                        itm.SubItems(2).Font = New Drawing.Font(itm.Font, Drawing.FontStyle.Bold)
                    Else
                        Dim itm As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {fl.Name, fl.DirectoryName, "Non importato", ""}))
                        itm.UseItemStyleForSubItems = False
                        itm.SubItems(2).ForeColor = Color.Blue

                        itm.SubItems(0).Font = New Drawing.Font(itm.Font, Drawing.FontStyle.Bold)
                        itm.SubItems(1).Font = New Drawing.Font(itm.Font, Drawing.FontStyle.Bold)
                        itm.SubItems(2).Font = New Drawing.Font(itm.Font, Drawing.FontStyle.Bold)
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub frmImportUtenzeElettriche_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Blocks every close, including the window's own close box, until RunWorkerCompleted
        ' clears the flag.
        If importInCorso Then e.Cancel = True
    End Sub

    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        If lstFileImport.SelectedItems.Count = 0 Then Exit Sub

        If MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            For Each itm As ListViewItem In lstFileImport.SelectedItems
                lstFileImport.Items.Remove(itm)
            Next
        End If
    End Sub

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        If lstFileImport.Items.Count = 0 Then
            MessageBox.Show("Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            importInCorso = True
            btnAvviaImport.Enabled = False

            btnAggiungi.Enabled = False
            btnRimuovi.Enabled = False
            btnChiudi.Enabled = False

            ProgressBar1.Style = ProgressBarStyle.Marquee

            ' Each path is built as directory & "\" & name, the same form AggiornaImportato uses
            ' to find the row again.
            Dim infs As New List(Of InformazioniFlusso)
            For Each itm As ListViewItem In lstFileImport.Items
                Dim inf As New InformazioniFlusso
                inf.Path = itm.SubItems(1).Text & "\" & itm.SubItems(0).Text

                ' An empty column leaves IDImport as Nothing, and in VB Nothing = "" is True, so
                ' DoWork treats the row as new.
                If itm.SubItems(3).Text <> "" Then
                    inf.IDImport = itm.SubItems(3).Text
                End If

                infs.Add(inf)
            Next

            bwkImport.RunWorkerAsync(infs)
        End If
    End Sub

    ''' <summary>
    ''' Status codes: -1 running, 0 done, 1 done with errors, 2 failed, 3 deleting the old data, 4
    ''' invalid file. For example, path "C:\Flussi\a.csv" with stato 0 turns the row for a.csv in
    ''' C:\Flussi green.
    ''' </summary>
    Private Sub AggiornaImportato(ByVal path As String, ByVal stato As Integer, ByVal err As String)
        If InvokeRequired Then
            ' Invoke is synchronous, so the worker waits until the row has been updated.
            Invoke(agg, path, stato, err)
        Else
            Dim itm As ListViewItem = Nothing

            For Each it As ListViewItem In lstFileImport.Items
                If it.SubItems(1).Text & "\" & it.SubItems(0).Text = path Then
                    itm = it
                    Exit For
                End If
            Next

            ' A path that matches no row, for example one removed from the list, is ignored.
            If itm IsNot Nothing Then
                ' A non-empty err replaces the status text and ignores stato, so the row keeps its
                ' previous colour.
                If err <> "" Then
                    itm.SubItems(2).Text = err
                Else
                    Select Case stato
                        Case -1
                            itm.SubItems(2).Text = "Import in corso..."
                            itm.SubItems(2).ForeColor = Drawing.Color.DimGray
                        Case 0
                            itm.SubItems(2).Text = "Import completato con successo"
                            itm.SubItems(2).ForeColor = Drawing.Color.Green
                        Case 1
                            itm.SubItems(2).Text = "Import completato con errori"
                            itm.SubItems(2).ForeColor = Drawing.Color.Yellow
                        Case 2
                            itm.SubItems(2).Text = "Import non riuscito"
                            itm.SubItems(2).ForeColor = Drawing.Color.Red
                        Case 3
                            itm.SubItems(2).Text = "Cancellazione vecchio flusso in corso..."
                            itm.SubItems(2).ForeColor = Drawing.Color.DimGray
                        Case 4
                            itm.SubItems(2).Text = "Import non riuscito, file non valido..."
                            itm.SubItems(2).ForeColor = Drawing.Color.Red
                    End Select
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Files are imported one at a time in list order. Each file has its own Try, so one failure
    ''' does not stop the rest.
    ''' </summary>
    Private Sub bwkImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        For Each inf As InformazioniFlusso In e.Argument
            Try
                If inf.IDImport = "" Then
                    AggiornaImportato(inf.Path, -1, "")

                    If impFlus.CaricaFile(inf.Path) Then
                        ' Removing before adding keeps exactly one subscription, even though this
                        ' runs once for each file.
                        RemoveHandler impFlus.NumeroRigaCambiato, AddressOf Import_NumeroRigaCambiato
                        AddHandler impFlus.NumeroRigaCambiato, AddressOf Import_NumeroRigaCambiato

                        impFlus.ImportaDati()

                        AggiornaImportato(inf.Path, 0, "")
                    Else
                        AggiornaImportato(inf.Path, 4, "")
                    End If

                End If
            Catch exc As Exception
                ' The exception text is discarded, and the row shows only the generic failure
                ' status.
                AggiornaImportato(inf.Path, 2, "")
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Passes stato 2, but because the message is non-empty, stato is ignored. For example, num 5
    ''' of 200 rows shows "Import della riga 5 di 200 in corso...".
    ''' </summary>
    Sub Import_NumeroRigaCambiato(ByVal num As Integer, ByVal path As String)
        AggiornaImportato(path, 2, "Import della riga " & num & " di " & impFlus.NumeroRighe & " in corso...")
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after the last file. It re-enables every button except btnAvviaImport,
    ''' which btnAggiungi_Click enables again.
    ''' </summary>
    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        ProgressBar1.Style = ProgressBarStyle.Blocks

        btnAggiungi.Enabled = True
        btnRimuovi.Enabled = True
        btnChiudi.Enabled = True

        importInCorso = False

        MessageBox.Show("Procedura di import terminata", "Import avvenuto", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub frmUtenzeGasImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The supplies go to GALLAREX's own database, which Sincronizza banche dati copies into the
        ' Enterprise tables that the searches read.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto, Nothing)
    End Sub

    Private Sub frmUtenzeGasImport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        InizializzaConnessioneDatabase()
    End Sub

End Class
