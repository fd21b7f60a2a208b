''' <summary>
''' The import screens that take a list of files: each file is checked by the model when it is
''' queued (ControllaFile); only the files the check passes are imported, one after another on a
''' background worker (EseguiImport), the row showing the model's progress and the outcome.
''' A derived screen sets its title, connection, file filter and options, and links its model.
''' </summary>
Public MustInherit Class frmImportElenco

    ''' <summary>What the models' check answers (their own StatoControllo enums have the same values).</summary>
    Protected Enum StatoFile
        Ok
        Importato
        FileNonImportabile
    End Enum

    Private importInCorso As Boolean = False
    Private numImportati, numNonRiusciti As Integer

    ''' <summary>The database the check and the import use.</summary>
    Protected Connessione As TipoConnessioneDatabase = TipoConnessioneDatabase.Enterprise
    Protected DomandaConferma As String = "Avviare l'import dei dati?"
    ''' <summary>When set, a log file for the rows the model discards is chosen before the import (FileLog).</summary>
    Protected ChiediFileLog As Boolean = False
    Friend FileLog As String

    ''' <summary>The model's check of a file; IDImport gets the import the file is already in.</summary>
    Protected MustOverride Function ControllaFile(ByRef IDImport As String, ByVal pathFile As String) As StatoFile

    ''' <summary>The model's import of one file, run on the worker.</summary>
    Protected MustOverride Sub EseguiImport(ByVal pathFile As String)

    ''' <summary>Run on the worker before the first file.</summary>
    Protected Overridable Sub PrimaDellImport()
    End Sub

    Private Sub frmImportElenco_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The check of already imported files and the import itself use this DB.
        Dichiarazioni.InizializzaConnessioneDatabase(Connessione)
    End Sub

    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        If ofdFlussi.ShowDialog() = DialogResult.OK Then
            AggiungiFiles(ofdFlussi.FileNames)
        End If
    End Sub

    ''' <summary>
    ''' Queues the files not yet in the list; the row key is the full path, the Tag the outcome of
    ''' the model's check.
    ''' </summary>
    Friend Sub AggiungiFiles(ByVal files As IEnumerable(Of String))
        For Each s As String In files
            If lstFileImport.Items.ContainsKey(s) Then Continue For
            Dim IDImport As String = String.Empty
            Dim stato As StatoFile = ControllaFile(IDImport, s)
            Dim lvItem As ListViewItem = lstFileImport.Items.Add(s, IO.Path.GetFileName(s), -1)
            lvItem.SubItems.Add(IO.Path.GetDirectoryName(s))
            lvItem.SubItems.Add("")
            lvItem.UseItemStyleForSubItems = False
            lvItem.SubItems(0).Font = New Font(lvItem.Font, FontStyle.Bold)
            lvItem.SubItems(1).Font = New Font(lvItem.Font, FontStyle.Bold)
            lvItem.SubItems(2).Font = New Font(lvItem.Font, FontStyle.Bold)
            lvItem.Tag = stato
            Select Case stato
                Case StatoFile.Ok
                    ImpostaStato(lvItem, "Non importato", Color.Blue)
                Case StatoFile.Importato
                    ImpostaStato(lvItem, "File già importato" & If(IDImport <> "", " (flusso " & IDImport & ")", "") & ", impossibile importare", Color.Orange)
                Case Else
                    ImpostaStato(lvItem, "File non importabile", Color.Red)
            End Select
        Next
    End Sub

    Private Sub ImpostaStato(ByVal lvItem As ListViewItem, ByVal testo As String, ByVal colore As Color)
        lvItem.SubItems(2).Text = testo
        lvItem.SubItems(2).ForeColor = colore
    End Sub

    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        If lstFileImport.SelectedItems.Count <> 0 Then
            If MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                For Each i As ListViewItem In lstFileImport.SelectedItems
                    lstFileImport.Items.Remove(i)
                Next
            End If
        End If
    End Sub

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        Dim daImportare As New List(Of String)
        For Each i As ListViewItem In lstFileImport.Items
            If CType(i.Tag, StatoFile) = StatoFile.Ok Then daImportare.Add(i.Name)
        Next
        If daImportare.Count = 0 Then
            MessageBox.Show("Aggiungere alla lista almeno un file importabile", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If ChiediFileLog Then
            Dim dlg As New SaveFileDialog()
            dlg.Title = "Salvataggio file di LOG per gli eventuali errori d'importazione"
            dlg.Filter = "Log errori (*.log)|*.log"
            If dlg.ShowDialog() <> DialogResult.OK Then Exit Sub
            FileLog = dlg.FileName
        End If
        If MessageBox.Show(DomandaConferma, "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            AvviaImport(daImportare)
        End If
    End Sub

    ''' <summary>
    ''' Locks the screen (it refuses to close while the worker runs) and hands the files to the
    ''' worker.
    ''' </summary>
    Friend Sub AvviaImport(ByVal files As List(Of String))
        importInCorso = True
        numImportati = 0
        numNonRiusciti = 0
        AbilitaComandi(False)
        ProgressBar1.Style = ProgressBarStyle.Marquee
        bwkImport.RunWorkerAsync(files)
    End Sub

    ''' <summary>The commands the user may not touch while the import runs.</summary>
    Protected Overridable Sub AbilitaComandi(ByVal abilita As Boolean)
        btnAvviaImport.Enabled = abilita
        btnAggiungi.Enabled = abilita
        btnRimuovi.Enabled = abilita
        btnChiudi.Enabled = abilita
    End Sub

    Private Sub bwkImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        PrimaDellImport()
        For Each pathFile As String In CType(e.Argument, List(Of String))
            Try
                AggiornaImportato(pathFile, "Import in corso...", Color.DimGray, Nothing)
                EseguiImport(pathFile)
                numImportati += 1
                AggiornaImportato(pathFile, "Import completato con successo", Color.Green, StatoFile.Importato)
            Catch ex As Exception
                numNonRiusciti += 1
                AggiornaImportato(pathFile, "Import non riuscito: " & ex.Message, Color.Red, StatoFile.FileNonImportabile)
            End Try
        Next
    End Sub

    ''' <summary>The model's progress message (its MessaggioImport event) on the row of the file.</summary>
    Protected Sub MostraMessaggio(ByVal messaggio As String, ByVal pathFile As String)
        AggiornaImportato(pathFile, messaggio, Color.DimGray, Nothing)
    End Sub

    ''' <summary>
    ''' Called from the worker: the row is updated on the UI thread. A new state (when given)
    ''' keeps a file already run from being imported again.
    ''' </summary>
    Private Sub AggiornaImportato(ByVal pathFile As String, ByVal testo As String, ByVal colore As Color, ByVal nuovoStato As Object)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of String, String, Color, Object)(AddressOf AggiornaImportato), pathFile, testo, colore, nuovoStato)
            Exit Sub
        End If
        Dim lvItem As ListViewItem = lstFileImport.Items(pathFile)
        If lvItem Is Nothing Then Exit Sub
        ImpostaStato(lvItem, testo, colore)
        If nuovoStato IsNot Nothing Then lvItem.Tag = nuovoStato
    End Sub

    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        ProgressBar1.Style = ProgressBarStyle.Blocks
        AbilitaComandi(True)
        importInCorso = False
        If e.Error IsNot Nothing Then
            MessageBox.Show("Import interrotto: " & e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("Procedura di import terminata." & vbCrLf & "File importati: " & numImportati & vbCrLf & "File non importati: " & numNonRiusciti & If(ChiediFileLog, vbCrLf & "Consultare il file di LOG per le righe scartate", ""), "Import terminato", MessageBoxButtons.OK, If(numNonRiusciti = 0, MessageBoxIcon.Information, MessageBoxIcon.Warning))
        End If
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing is refused while an import is running, including closing from the title bar.
    ''' </summary>
    Private Sub frmImport_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If importInCorso = True Then
            e.Cancel = True
        End If
    End Sub
End Class
