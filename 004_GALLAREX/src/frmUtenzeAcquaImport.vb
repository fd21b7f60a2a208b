' Lets the user pick data files, lists each one with its import status, and imports the new ones
' on a background worker while the window is locked. Adding a file loads it once into the shared
' importer impFlus to learn whether it was already imported. The start button copies the list rows
' into InformazioniFlusso values and hands them to bwkImport. The worker loads and imports each
' new file through the same impFlus and reports every status change through AggiornaImportato,
' which moves to the UI thread and finds the row by its rebuilt path. The importInCorso flag and
' the disabled buttons keep the list and the window unchanged until RunWorkerCompleted restores
' them.
Imports System.ComponentModel
Imports gallarex.DataProvider.Utente.Acqua
Imports gallarex.Utility
Public Class frmUtenzeAcquaImport
    '01 10 2011 "Pretreat"
    Private importInCorso As Boolean = False
    ''' <summary>
    ''' One importer instance serves the UI thread when files are added and the worker thread during
    ''' the import; the add button is disabled while the worker runs, so those two uses do not
    ''' overlap.
    ''' </summary>
    Private WithEvents impFlus As New UtenzeAcquaImportTracciatoMinisteriale
    '******************************************************************
    '                         DICHIARAZIONI     
    '******************************************************************
    '****************** DICHIARAZIONI FACOLTATIVE *********************
    '*******************************************************************
    Structure InformazioniFlusso
        ''' <summary>
        ''' Full path rebuilt as directory + "\" + name, the same form AggiornaImportato rebuilds to
        ''' find the row again.
        ''' </summary>
        Dim Path As String
        ''' <summary>
        ''' Left Nothing when the row's fourth column is empty; VB treats Nothing = "" as True, so
        ''' the worker still sees such a file as new.
        ''' </summary>
        Dim IDImport As String
    End Structure
    '************************************************************************
    '                       VARIE
    '************************************************************************
    ''' <summary>
    ''' 04/08/2011 ESISTENZA FLUSSO
    ''' Controllo se un file è presente nella lista
    ''' </summary>
    Public Function ControllaSeFilePresente(ByVal nome As String) As Boolean
        ' The path is rebuilt by combining directory and name, also for a file in a drive root,
        ' and compared as an exact, case-sensitive string with the dialog's full path.
        Dim trovato = lstFileImport.Items.Cast(Of ListViewItem)().Any(Function(i) IO.Path.Combine(i.SubItems(1).Text, i.SubItems(0).Text) = nome)
        If trovato = True Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Start stays disabled after a run, because RunWorkerCompleted does not re-enable it,
            ' so the first add after a run clears the finished rows and begins a fresh list.
            If Not (btnAvviaImport.Enabled) Then
                lstFileImport.Items.Clear()
                btnAvviaImport.Enabled = True
            End If

            For Each file In OpenFileDialog1.FileNames
                ' A file already in the list is skipped silently, so picking the same file twice
                ' still gives one row.
                If Not (ControllaSeFilePresente(file)) Then
                    Dim fle As New IO.FileInfo(file)
                    ' CaricaFile is called here only so FlussoImportato and IDFlussoImportato can
                    ' be read; its Boolean result is not checked at this point.
                    impFlus.CaricaFile(file)
                    If (impFlus.FlussoImportato) Then
                        ' Columns are name, directory, status and earlier import ID; a non-empty
                        ' ID in column 3 is what makes the worker skip this row.
                        Dim x = lstFileImport.Items.Add(New ListViewItem(New String() {fle.Name, fle.DirectoryName, "File già importato, impossibile importare", impFlus.IDFlussoImportato}))
                        ' Needed so the per-column colour and font set below take effect instead
                        ' of the item's own style.
                        x.UseItemStyleForSubItems = False
                        x.SubItems(2).ForeColor = Color.Orange
                        x.SubItems(0).Font = New Font(x.Font, FontStyle.Bold)
                        x.SubItems(1).Font = New Font(x.Font, FontStyle.Bold)
                        x.SubItems(2).Font = New Font(x.Font, FontStyle.Bold)
                    Else
                        ' Column 3 is left empty, which marks the file as new for the worker.
                        Dim x = lstFileImport.Items.Add(New ListViewItem(New String() {fle.Name, fle.DirectoryName, "Non importato", ""}))
                        x.UseItemStyleForSubItems = False
                        x.SubItems(2).ForeColor = Color.Blue
                        x.SubItems(0).Font = New Font(x.Font, FontStyle.Bold)
                        x.SubItems(1).Font = New Font(x.Font, FontStyle.Bold)
                        x.SubItems(2).Font = New Font(x.Font, FontStyle.Bold)

                    End If
                End If
            Next
        End If
    End Sub
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The window frame can still be closed while Chiudi is disabled, so the close is cancelled
    ''' here during an import.
    ''' </summary>
    Private Sub frmImportUtenzeElettriche_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If (importInCorso) Then
            e.Cancel = True
        End If

    End Sub

    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        If Not (lstFileImport.SelectedItems.Count = 0) Then
            If (MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
                For Each i As ListViewItem In lstFileImport.SelectedItems
                    lstFileImport.Items.Remove(i)
                Next
            End If
        End If

    End Sub

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        ' An empty list is rejected before any flag or button is changed.
        If (lstFileImport.Items.Count = 0) Then
            MessageBox.Show("Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If (MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes) Then
            ' Flag and buttons are set before the worker starts, so neither the list nor the
            ' window can change while status updates look rows up by path.
            importInCorso = True
            btnAvviaImport.Enabled = False
            btnAggiungi.Enabled = False
            btnRimuovi.Enabled = False
            btnChiudi.Enabled = False
            ProgressBar1.Style = ProgressBarStyle.Marquee

            'preparo la lista dei file da importare
            Dim lstImport As New List(Of InformazioniFlusso)
            For Each r As ListViewItem In lstFileImport.Items
                Dim flusso As New InformazioniFlusso
                ' Example: name "flusso.txt" in directory "C:\dati" gives "C:\dati\flusso.txt".
                flusso.Path = r.SubItems(1).Text + "\" + r.SubItems(0).Text
                If (r.SubItems(3).Text <> "") Then
                    flusso.IDImport = r.SubItems(3).Text
                End If

                lstImport.Add(flusso)
            Next

            'faccio partire il background worker
            bwkImport.RunWorkerAsync(lstImport)
        End If
    End Sub
    ''' <summary>
    ''' Shared signature for status updates: stato picks a fixed message and colour, while a
    ''' non-empty err replaces the text outright.
    ''' </summary>
    Public Delegate Sub AggiornaImportatoDelegato(ByVal path As String, ByVal stato As Integer, ByVal err As String)
    ''' <summary>
    ''' Points back at AggiornaImportato so a worker-thread call can be replayed on the UI thread.
    ''' </summary>
    Private agg As New AggiornaImportatoDelegato(AddressOf AggiornaImportato)

    ''' <summary>
    ''' Finds the row whose rebuilt directory\name equals path and writes its status column; a path
    ''' that matches no row changes nothing.
    ''' </summary>
    Private Sub AggiornaImportato(ByVal path As String, ByVal stato As Integer, ByVal err As String)
        ' From the worker thread, Invoke re-enters this same method on the UI thread and blocks
        ' the worker until the row is updated.
        If Me.InvokeRequired Then
            Me.Invoke(agg, path, stato, err)
        Else
            Dim itm As ListViewItem = Nothing
            For Each i As ListViewItem In lstFileImport.Items
                If (i.SubItems(1).Text + "\" + i.SubItems(0).Text = path) Then
                    itm = i
                    Exit For
                End If
            Next
            'Aggiorno lo stato
            If Not itm Is Nothing Then
                ' A non-empty err wins over stato: the text is set and the colour is left as it
                ' was, so the stato 2 passed by Import_NumeroRigaCambiato never takes effect.
                If err <> "" Then
                    itm.SubItems(2).Text = err
                    Exit Sub
                End If
                ' The worker sends -1 before loading, then 0 after ImportaDati returns, 4 when
                ' CaricaFile returns False, or 2 on an exception; 1 and 3 are not sent from this
                ' form.
                Select Case stato
                    Case -1
                        itm.SubItems(2).Text = "Import in corso..."
                        itm.SubItems(2).ForeColor = Color.DimGray
                    Case 0
                        itm.SubItems(2).Text = "Import completato con successo"
                        itm.SubItems(2).ForeColor = Color.Green
                    Case 1
                        itm.SubItems(2).Text = "Import completato con errori"
                        itm.SubItems(2).ForeColor = Color.Yellow
                    Case 2
                        itm.SubItems(2).Text = "Import non riuscito"
                        itm.SubItems(2).ForeColor = Color.Red
                    Case 3
                        itm.SubItems(2).Text = "Cancellazione vecchio flusso in corso..."
                        itm.SubItems(2).ForeColor = Color.DimGray
                    Case 4
                        itm.SubItems(2).Text = "Import non riuscito, file non valido..."
                        itm.SubItems(2).ForeColor = Color.Red

                    ' Any other value leaves the row untouched.
                    Case Else
                End Select
            End If

        End If
    End Sub
    ''' <summary>
    ''' Runs on the worker thread and handles the files one at a time, in list order.
    ''' </summary>
    Private Sub bwkImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        Dim lstImport As System.Collections.IEnumerable = CType(e.Argument, System.Collections.IEnumerable)

        Dim flusso As InformazioniFlusso
        ' Each element of the list passed to RunWorkerAsync is unboxed back to InformazioniFlusso.
        For Each flusso In lstImport
            Try
                ' Rows that carry the ID of an earlier import are skipped with no status change,
                ' so they keep their "already imported" text.
                If (flusso.IDImport = "") Then
                    'Nuovo import da eseguire
                    AggiornaImportato(flusso.Path, -1, "")
                    If (impFlus.CaricaFile(flusso.Path)) Then
                        ' Removing first keeps exactly one subscription; otherwise each new file
                        ' would add another handler, and every row-change event would run it once
                        ' more.
                        RemoveHandler impFlus.NumeroRigaCambiato, AddressOf Import_NumeroRigaCambiato
                        AddHandler impFlus.NumeroRigaCambiato, AddressOf Import_NumeroRigaCambiato
                        ' Status 0 follows only if this returns without throwing.
                        impFlus.ImportaDati()
                        AggiornaImportato(flusso.Path, 0, "")
                    Else
                        AggiornaImportato(flusso.Path, 4, "")
                    End If
                End If

            Catch ex As Exception
                ' An exception marks only this file as failed; the loop goes on with the next
                ' file, so one bad file does not stop the run.
                AggiornaImportato(flusso.Path, 2, "")
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Sends the progress as err text so it overrides the stato; num 15 with NumeroRighe 200 gives
    ''' "Import della riga 15 di 200 in corso...".
    ''' </summary>
    Public Sub Import_NumeroRigaCambiato(ByVal num As Integer, ByVal path As String)
        AggiornaImportato(path, 2, "Import della riga " & num & " di " & impFlus.NumeroRighe & " in corso...")
    End Sub
    ''' <summary>
    ''' Runs after the last file and restores every control except the start button, then clears the
    ''' flag so the window may close again.
    ''' </summary>
    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        ProgressBar1.Style = ProgressBarStyle.Blocks
        btnAggiungi.Enabled = True
        btnRimuovi.Enabled = True
        btnChiudi.Enabled = True
        importInCorso = False
        MessageBox.Show("Procedura di import terminata", "Import avvenuto", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub frmUtenzeAcquaImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The water database connection must exist before CaricaFile or ImportaDati run: GALLAREX's
        ' own database, which Sincronizza banche dati copies into the Enterprise tables that the
        ' searches read.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto, Nothing)
    End Sub

    Private Sub frmUtenzeAcquaImport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        Dichiarazioni.InizializzaConnessioneDatabase()
    End Sub
End Class
