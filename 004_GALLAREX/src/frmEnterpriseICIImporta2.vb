' Lets the user queue files, check each one with impFlus.ControllaFile, and then import them on a
' BackgroundWorker while each file's list row shows its status. btnAggiungi_Click adds classified
' rows, and btnAvviaImport_Click checks the options, asks for a log path, locks the controls and
' starts bwkImport. DoWork calls EseguiImport for each file and reports through AggiornaImportato,
' which moves updates onto the UI thread. RunWorkerCompleted unlocks the controls. Rows are
' matched by directory, then "\", then file name, taken from list columns 1 and 0.
Imports GALLAREX.Fn

Public Class frmEnterpriseICIImporta2

    ''' <summary>
    ''' Set just before the worker starts and cleared in RunWorkerCompleted. While it is True,
    ''' FormClosing cancels any close.
    ''' </summary>
    Private importInCorso As Boolean = False

    ''' <summary>
    ''' A single instance serves both the UI-thread file checks and the worker-thread imports. Its
    ''' MessaggioImport handler is attached by hand in DoWork, not through a Handles clause.
    ''' </summary>
    Private WithEvents impFlus As New ICIGestionaleImportFileUnicoExcel

    Private Sub frmEnterpriseICIImporta2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs at load, so the Enterprise connection is set up before any button can start a check
        ' or an import.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
    End Sub


    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        If ofdFlussi.ShowDialog() = DialogResult.OK Then
            ' RunWorkerCompleted never re-enables btnAvviaImport. So if files are added after a
            ' run, the old rows are cleared first and a new batch begins.
            If btnAvviaImport.Enabled = False Then
                lstFileImport.Items.Clear()
                btnAvviaImport.Enabled = True
            End If

            For Each s As String In ofdFlussi.FileNames
                ' Compares the full path so the same file is not queued twice.
                If ControllaSeFilePresente(s) = False Then
                    ' ControllaFile fills this by reference. Only the Importato row stores it, in
                    ' column 3.
                    Dim IDImport As String = String.Empty
                    ' Each of the three outcomes adds a row with its own status text and colour.
                    ' Any other result adds no row.
                    Select Case impFlus.ControllaFile(IDImport, s)
                        Case ICIGestionaleImportFileUnicoExcel.StatoControllo.Ok
                            Dim lvItem As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {IO.Path.GetFileName(s), IO.Path.GetDirectoryName(s), "Non importato", ""}))
                            ' This must be False, or the per-subitem colour and font would be
                            ' overridden by the item style.
                            lvItem.UseItemStyleForSubItems = False
                            lvItem.SubItems(2).ForeColor = Color.Blue
                            lvItem.SubItems(0).Font = New Font(lvItem.Font, FontStyle.Bold)
                            lvItem.SubItems(1).Font = New Font(lvItem.Font, FontStyle.Bold)
                            lvItem.SubItems(2).Font = New Font(lvItem.Font, FontStyle.Bold)

                        Case ICIGestionaleImportFileUnicoExcel.StatoControllo.Importato
                            ' A non-empty ID in column 3 makes btnAvviaImport_Click pass it along,
                            ' and DoWork then skips this file.
                            Dim lvItem As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {IO.Path.GetFileName(s), IO.Path.GetDirectoryName(s), "File già importato, impossibile importare", IDImport}))
                            lvItem.UseItemStyleForSubItems = False
                            lvItem.SubItems(2).ForeColor = Color.Orange
                            lvItem.SubItems(0).Font = New Font(lvItem.Font, FontStyle.Bold)
                            lvItem.SubItems(1).Font = New Font(lvItem.Font, FontStyle.Bold)
                            lvItem.SubItems(2).Font = New Font(lvItem.Font, FontStyle.Bold)

                        Case ICIGestionaleImportFileUnicoExcel.StatoControllo.FileNonImportabile
                            Dim lvItem As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {IO.Path.GetFileName(s), IO.Path.GetDirectoryName(s), "File non importabile", ""}))
                            lvItem.UseItemStyleForSubItems = False
                            lvItem.SubItems(2).ForeColor = Color.Red
                            lvItem.SubItems(0).Font = New Font(lvItem.Font, FontStyle.Bold)
                            lvItem.SubItems(1).Font = New Font(lvItem.Font, FontStyle.Bold)
                            lvItem.SubItems(2).Font = New Font(lvItem.Font, FontStyle.Bold)
                    End Select
                End If
            Next
        End If
    End Sub

    Public Function ControllaSeFilePresente(ByVal nome As String) As Boolean
        For Each i As ListViewItem In lstFileImport.Items
            ' The path is rebuilt from columns 1 and 0. For example, "C:\Dati" and "a.xls" give
            ' "C:\Dati\a.xls", which is the form s has when the file dialog returns it.
            If IO.Path.Combine(i.SubItems(1).Text, i.SubItems(0).Text) = nome Then
                Return True
            End If
        Next

        Return False
    End Function

    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        If lstFileImport.SelectedItems.Count <> 0 Then
            Dim rispMess As System.Windows.Forms.DialogResult = MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If rispMess = DialogResult.Yes Then
                For Each i As ListViewItem In lstFileImport.SelectedItems
                    lstFileImport.Items.Remove(i)
                Next
            End If
        End If
    End Sub

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        ' Every row counts here, including files marked as already imported or not importable.
        If lstFileImport.Items.Count = 0 Then
            MessageBox.Show("Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' If rent calculation is ticked, the year must be non-blank and must pass isLong.
        ' Otherwise the run stops and focus moves to the year box.
        If chkCalcolaRenditaDaValoreImmobile.Checked = True And (txtAnnoCalcoloRendita.Text.Trim = "" Or isLong(txtAnnoCalcoloRendita.Text, False) = False) Then
            MessageBox.Show("Se si è scelto di calcolare la rendita dal valore dell'immobile è necessario impostare un anno di riferimento per cui estrarre i moltiplicatori", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoCalcoloRendita.Focus()
            Exit Sub
        End If

        ' The log path is chosen before the confirmation. Cancelling either dialog leaves the form
        ' unchanged.
        Dim dlg As New SaveFileDialog()
        dlg.Title = "Salvataggio file di LOG per gli eventuali errori d'importazione"
        dlg.Filter = "Log errori (*.log)|*.log"
        If dlg.ShowDialog() = DialogResult.OK Then
            If MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Controls are locked before the worker starts, so the list and options can't
                ' change during a run.
                importInCorso = True
                btnAvviaImport.Enabled = False
                btnAggiungi.Enabled = False
                btnRimuovi.Enabled = False
                btnChiudi.Enabled = False
                chkEliminaDatiEsistenti.Enabled = False
                chkCalcolaRenditaDaValoreImmobile.Enabled = False
                txtAnnoCalcoloRendita.Enabled = False
                ProgressBar1.Style = ProgressBarStyle.Marquee

                Dim elencoFlussiDaImportare As New List(Of InformazioniFlusso)()
                For Each i As ListViewItem In lstFileImport.Items
                    Dim info As New InformazioniFlusso
                    ' The path is built with "\" exactly as AggiornaImportato builds it, so status
                    ' updates find this row.
                    info.Path = i.SubItems(1).Text & "\" & i.SubItems(0).Text
                    If i.SubItems(3).Text <> "" Then
                        info.IDImport = i.SubItems(3).Text
                    End If
                    elencoFlussiDaImportare.Add(info)
                Next

                ' DoWork reads the arguments by position: 0 is the file list, 1 the
                ' delete-existing flag, 2 the rent flag, 3 the year text and 4 the log path. The
                ' control values are read here on the UI thread, not by the worker.
                bwkImport.RunWorkerAsync(New Object() {elencoFlussiDaImportare, chkEliminaDatiEsistenti.Checked, chkCalcolaRenditaDaValoreImmobile.Checked, txtAnnoCalcoloRendita.Text, dlg.FileName})
            End If
        End If
    End Sub

    Public Structure InformazioniFlusso
        Public Path As String
        Public IDImport As String
    End Structure

    Public Delegate Sub AggiornaImportatoDelegato(ByVal path As String, ByVal stato As Integer, ByVal err As String)
    ''' <summary>
    ''' Invoke uses this to call AggiornaImportato again on the UI thread.
    ''' </summary>
    Private agg As New AggiornaImportatoDelegato(AddressOf AggiornaImportato)

    ''' <summary>
    ''' The stato codes are: -1 in progress (mess replaces the default text if it is not blank), 0
    ''' success, 1 finished with errors, 2 failure (mess is appended) and 3 deleting the old data.
    ''' An unknown code, or a path with no matching row, changes nothing.
    ''' </summary>
    Private Sub AggiornaImportato(ByVal path As String, ByVal stato As Integer, ByVal mess As String)
        If Me.InvokeRequired Then
            ' Invoke is synchronous, so the worker waits until the row has been updated.
            Me.Invoke(agg, path, stato, mess)
        Else
            Dim lvItem As ListViewItem = Nothing
            For Each i As ListViewItem In lstFileImport.Items
                ' The first matching row wins.
                If i.SubItems(1).Text & "\" & i.SubItems(0).Text = path Then
                    lvItem = i
                    Exit For
                End If
            Next

            If lvItem IsNot Nothing Then
                Select Case stato
                    Case -1
                        If mess.Trim = "" Then
                            lvItem.SubItems(2).Text = "Import in corso..."
                        Else
                            lvItem.SubItems(2).Text = mess
                        End If
                        lvItem.SubItems(2).ForeColor = Color.DimGray

                    Case 0
                        lvItem.SubItems(2).Text = "Import completato con successo"
                        lvItem.SubItems(2).ForeColor = Color.Green

                    Case 1
                        lvItem.SubItems(2).Text = "Import completato con errori"
                        lvItem.SubItems(2).ForeColor = Color.Yellow

                    Case 2
                        lvItem.SubItems(2).Text = "Import non riuscito"
                        If mess.Trim <> "" Then
                            lvItem.SubItems(2).Text &= ": " & mess
                        End If
                        lvItem.SubItems(2).ForeColor = Color.Red

                    Case 3
                        lvItem.SubItems(2).Text = "Cancellazione vecchio flusso in corso..."
                        lvItem.SubItems(2).ForeColor = Color.DimGray

                End Select
            End If
        End If
    End Sub

    Private Sub bwkImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        ' e.Argument is an Object, so indexing it and looping over element 0 are late-bound. Each
        ' file has its own Try, so a failure marks that row with 2 and the loop goes on to the
        ' next file.
        For Each i As InformazioniFlusso In e.Argument(0)
            Try
                ' Only rows with no import ID are processed. Rows that were already imported keep
                ' their orange status.
                If i.IDImport = "" Then
                    AggiornaImportato(i.Path, -1, "")
                    ' Removing the handler before adding it keeps a single subscription, even
                    ' though this runs once per file.
                    RemoveHandler impFlus.MessaggioImport, AddressOf Import_MessaggioImport
                    AddHandler impFlus.MessaggioImport, AddressOf Import_MessaggioImport
                    ' The .xls check ignores case and surrounding spaces. A file with any other
                    ' extension skips EseguiImport but still reaches the status 0 below.
                    If i.Path.Trim.ToLower.EndsWith(".xls") Then impFlus.EseguiImport(i.Path, e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4))

                    ' This is reached only if EseguiImport did not throw.
                    AggiornaImportato(i.Path, 0, "")
                End If

            Catch ex As Exception
                AggiornaImportato(i.Path, 2, ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Raised by impFlus during EseguiImport, so it can run on the worker thread. AggiornaImportato
    ''' handles moving the update to the UI thread.
    ''' </summary>
    Public Sub Import_MessaggioImport(ByVal messaggio As String, ByVal path As String)
        AggiornaImportato(path, -1, messaggio)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread after DoWork ends. It unlocks everything except btnAvviaImport, and
    ''' clears importInCorso so the form can close again.
    ''' </summary>
    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        ProgressBar1.Style = ProgressBarStyle.Blocks
        btnAggiungi.Enabled = True
        btnRimuovi.Enabled = True
        btnChiudi.Enabled = True
        importInCorso = False
        chkEliminaDatiEsistenti.Enabled = True
        chkCalcolaRenditaDaValoreImmobile.Enabled = True
        txtAnnoCalcoloRendita.Enabled = True

        ' This message appears whatever the per-file results were. The details are in the log file
        ' and the row colours.
        MessageBox.Show("Procedura di import terminata, consultare il file di LOG per eventuali errori", "Import avvenuto", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' btnChiudi is disabled during a run, so this mainly stops the window's own close box and
    ''' other close requests.
    ''' </summary>
    Private Sub frmImport_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If importInCorso = True Then
            e.Cancel = True
        End If
    End Sub

    Private Sub ProgressBar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgressBar1.Click

    End Sub
End Class
