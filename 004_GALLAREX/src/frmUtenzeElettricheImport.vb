' Lets the user pick electricity supply files, shows each file's state in a list, and imports the
' files not yet imported on a BackgroundWorker through one shared UtenzeElettriche instance. Load
' prepares that instance for the record layout in TimpoImportTracciato. The add button loads each
' chosen file to learn whether it was already imported. The start button packs the list rows and
' the tax codes to exclude into InformazioniFlusso entries for the worker. The worker reports
' per-file states through AggiornaImportato, which marshals onto the UI thread; when the run ends
' the form restores its buttons, shows one summary message and closes itself.
Imports System.Threading
Imports Orm.Data

Public Class frmUtenzeElettricheImport
#Region "PROPRIETÀ"
    ''' <summary>
    ''' Set by the caller before the form loads; Load uses it to choose how impFlus is prepared, and
    ''' a value matching no case leaves impFlus unprepared.
    ''' </summary>
    Public TimpoImportTracciato As UtenzeElettriche.TipoTracciato
    ''' <summary>
    ''' True from the confirmed start until RunWorkerCompleted, and FormClosing refuses to close
    ''' while it is set.
    ''' </summary>
    Private importInCorso As Boolean = False
    ''' <summary>
    ''' Used by the UI thread when files are added and by the worker thread during the import, so
    ''' FlussoImportato, IDFlussoImportato and NumeroRighe describe whichever file it loaded last.
    ''' </summary>
    Private WithEvents impFlus As New UtenzeElettriche
    Delegate Sub AggiornaImportatoDelegato(ByVal path As String, ByVal stato As Integer, ByVal err As String)
    ''' <summary>
    ''' Set only by the cancel button and read by the worker and by RunWorkerCompleted; nothing in
    ''' this form resets it.
    ''' </summary>
    Dim annullaOperazione As Boolean
    ''' <summary>
    ''' Prebuilt delegate that Invoke uses to re-enter AggiornaImportato on the UI thread.
    ''' </summary>
    Dim agg As New AggiornaImportatoDelegato(AddressOf AggiornaImportato)
#End Region

#Region "COSTRUTTORI"

#End Region

#Region "METODI/FUNZIONI PRIVATE"

#End Region

#Region "METODI/FUNZIONI PUBBLICHE"
    ''' <summary>
    ''' One entry per list row handed to the worker. IDImport is filled only for rows found already
    ''' imported when added, and the worker skips those rows. All entries share the same
    ''' CodFiscDaEscludere array, or Nothing when no codes were typed.
    ''' </summary>
    Public Structure InformazioniFlusso
        Public Path As String
        Public IDImport As String
        Public CodFiscDaEscludere() As String
    End Structure

#End Region

    Private Sub frmUtenzeElettricheImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim db As OrmDb = Nothing
        ' The supplies go to GALLAREX's own database, which Sincronizza banche dati copies into the
        ' Enterprise tables that the searches read.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto, db)
        Select Case TimpoImportTracciato
            Case UtenzeElettriche.TipoTracciato.Fino2011
                impFlus.InizializzaVettoreImport()
            Case UtenzeElettriche.TipoTracciato.Da2012
                impFlus.InizializzaVettoreImportV2()
        End Select
    End Sub

    ''' <summary>
    ''' Linear scan of the list rows that returns True at the first row whose combined path equals
    ''' nome, so the add button never lists the same path twice.
    ''' </summary>
    Public Function ControllaSeFilePresente(ByVal nome As String) As Boolean
        For Each item As ListViewItem In lstFileImport.Items
            ' The key is the directory column combined with the name column, also for a file in
            ' a drive root.
            If IO.Path.Combine(item.SubItems(1).Text, item.SubItems(0).Text) = nome Then
                ControllaSeFilePresente = True
                Exit Function
            End If
        Next
        ControllaSeFilePresente = False
    End Function

    Private Sub btnAnnullaOperazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaOperazione.Click
        ' Only raises the flag; the worker reads it once the current ImportaDati call returns.
        If MessageBox.Show("Annullare l'operazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            annullaOperazione = True
        End If
    End Sub

    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            'Recupero le informazioni relative al file
            If btnAvviaImport.Enabled = False Then lstFileImport.Items.Clear() : btnAvviaImport.Enabled = True
            For Each str As String In OpenFileDialog1.FileNames
                If Not ControllaSeFilePresente(str) Then
                    Dim f As New System.IO.FileInfo(str)
                    ' Loading the file sets FlussoImportato and IDFlussoImportato; the ID goes
                    ' into the fourth column, which the start button copies into IDImport so the
                    ' worker skips that file.
                    impFlus.CaricaFile(str)
                    If impFlus.FlussoImportato Then
                        With lstFileImport.Items.Add(New ListViewItem(New String() {f.Name, f.DirectoryName, "File già importato, impossibile importare", impFlus.IDFlussoImportato}))
                            .UseItemStyleForSubItems = False
                            .SubItems(2).ForeColor = Color.Orange
                            .SubItems(0).Font = New Font(.Font, FontStyle.Bold)
                            .SubItems(1).Font = New Font(.Font, FontStyle.Bold)
                            .SubItems(2).Font = New Font(.Font, FontStyle.Bold)
                        End With
                    Else
                        With lstFileImport.Items.Add(New ListViewItem(New String() {f.Name, f.DirectoryName, "Non importato", ""}))
                            .UseItemStyleForSubItems = False
                            .SubItems(2).ForeColor = Color.Blue
                            .SubItems(0).Font = New Font(.Font, FontStyle.Bold)
                            .SubItems(1).Font = New Font(.Font, FontStyle.Bold)
                            .SubItems(2).Font = New Font(.Font, FontStyle.Bold)
                        End With
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Setting Cancel keeps the form open until RunWorkerCompleted clears importInCorso.
    ''' </summary>
    Private Sub frmImportUtenzeElettriche_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If importInCorso Then
            e.Cancel = True
        End If
    End Sub

    Private Sub frmUtenzeElettricheImport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        Dichiarazioni.InizializzaConnessioneDatabase()
    End Sub


    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        ' With nothing selected, no question is asked.
        If lstFileImport.SelectedItems.Count = 0 Then Exit Sub
        If MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            For Each itm As ListViewItem In lstFileImport.SelectedItems
                lstFileImport.Items.Remove(itm)
            Next
        End If
    End Sub

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        If lstFileImport.Items.Count = 0 Then
            MessageBox.Show("Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            ' The trimmed text is written back, so the box shows exactly what was checked.
            txtCfDaEscludere.Text = txtCfDaEscludere.Text.Trim
            Dim cfDaEscludere() As String
            If txtCfDaEscludere.Text.Length > 0 Then
                'Splitto in vettori il testo col punto e virgola
                cfDaEscludere = (From x As String In txtCfDaEscludere.Text.Split(CType(";", Char)) Where Not String.IsNullOrEmpty(x) Select x).ToArray
                'Faccio un controllo di validità sul codice fiscale
                Dim i As Integer
                ' Empty pieces from doubled or trailing semicolons are already dropped, so each
                ' code must be 11 to 16 characters long. For example, "12345678901;ABC" passes the
                ' first code and stops at "ABC" (3 characters) without starting the import.
                For i = 0 To cfDaEscludere.Length - 1
                    If (cfDaEscludere(i).Length > 0 AndAlso cfDaEscludere(i).Length < 11) OrElse (cfDaEscludere(i).Length > 16) Then
                        'Codice fiscale invalido
                        MessageBox.Show(String.Format("Codice fiscale non valido: {0}", cfDaEscludere(i)), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                Next
            Else
                ' Nothing is passed on to ImportaDati when the box is empty.
                cfDaEscludere = Nothing
            End If
            If MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                'Disabilita bottoni
                importInCorso = True
                btnAvviaImport.Visible = False
                btnAnnullaOperazione.Visible = True
                btnAggiungi.Enabled = False
                btnRimuovi.Enabled = False
                btnChiudi.Enabled = False
                ' Marquee only animates; no per-file percentage is shown.
                ProgressBar1.Style = ProgressBarStyle.Marquee
                txtCfDaEscludere.Enabled = False

                'Aggiungere i file al vettore di struct e processarlo con il background worker
                Dim fi As New List(Of InformazioniFlusso)
                For Each it As ListViewItem In lstFileImport.Items
                    Dim inf As New InformazioniFlusso
                    ' Built with a plain backslash, the same form AggiornaImportato uses to match
                    ' rows.
                    inf.Path = it.SubItems(1).Text & "\" & it.SubItems(0).Text
                    If it.SubItems(3).Text <> "" Then inf.IDImport = it.SubItems(3).Text
                    inf.CodFiscDaEscludere = cfDaEscludere
                    fi.Add(inf)
                Next
                ' The list is the worker's argument, so the worker reads these entries and not the
                ' ListView.
                bwkImport.RunWorkerAsync(fi)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Called from the worker, from the row-number event, and from itself through Invoke. A row is
    ''' found by comparing directory &amp; "\" &amp; name with path, and a path with no row is
    ''' ignored. A non-empty err is written as the status text unchanged and keeps the current
    ''' colour, so stato only matters when err is empty.
    ''' </summary>
    Private Sub AggiornaImportato(ByVal path As String, ByVal stato As Integer, ByVal err As String)
        If Me.InvokeRequired Then
            'Per aggiornare il controllo correttamente da un altro thread
            Me.Invoke(agg, path, stato, err)
        Else
            'Individuo l'item nella lista
            Dim item As ListViewItem = Nothing
            For Each it As ListViewItem In lstFileImport.Items
                If it.SubItems(1).Text & "\" & it.SubItems(0).Text = path Then
                    item = it
                    Exit For
                End If
            Next
            If item IsNot Nothing Then
                If err <> "" Then
                    item.SubItems(2).Text = err
                Else
                    ' Codes: -1 running, 0 done, 1 done with errors, 2 failed, 3 deleting an old
                    ' flow, 4 invalid file, 5 cancelled; any other value leaves the row unchanged.
                    Select Case stato
                        Case -1
                            item.SubItems(2).Text = "Import in corso..."
                            item.SubItems(2).ForeColor = Color.DimGray
                        Case 0
                            item.SubItems(2).Text = "Import completato con successo"
                            item.SubItems(2).ForeColor = Color.Green
                        Case 1
                            item.SubItems(2).Text = "Import completato con errori - Errore:" & err
                            item.SubItems(2).ForeColor = Color.Yellow
                        Case 2
                            item.SubItems(2).Text = "Import non riuscito - Errore:" & err
                            item.SubItems(2).ForeColor = Color.Red
                        Case 3
                            item.SubItems(2).Text = "Cancellazione vecchio flusso in corso..."
                            item.SubItems(2).ForeColor = Color.DimGray
                        Case 4
                            item.SubItems(2).Text = "Import non riuscito, file non valido..."
                            item.SubItems(2).ForeColor = Color.Red
                        Case 5
                            item.SubItems(2).Text = "Import annullato"
                            item.SubItems(2).ForeColor = Color.Red
                    End Select

                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on the worker thread over the InformazioniFlusso list one file at a time; an exception
    ''' in one file is caught, so the loop goes on with the next file.
    ''' </summary>
    Private Sub bwkImport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        'Qui si esegue l'import
        For Each obj In CType(e.Argument, IEnumerable)
            Dim fi = CType(obj, InformazioniFlusso)
            Try
                ' Rows with an IDImport were imported before, so they get no state update and set
                ' no result.
                If fi.IDImport = "" Then
                    AggiornaImportato(fi.Path, -1, "")
                    If impFlus.CaricaFile(fi.Path) Then
                        'Aggiungo delegate per aggiornare il controllo dicendo a che riga si è arrivati
                        RemoveHandler impFlus.NumeroRigaCambiato, AddressOf Import_NumeroRigaCambiato
                        AddHandler impFlus.NumeroRigaCambiato, AddressOf Import_NumeroRigaCambiato
                        impFlus.ImportaDati(fi.CodFiscDaEscludere, annullaOperazione)
                        ' The cancel flag is read after ImportaDati returns, so a file cancelled
                        ' mid-import is marked 5; later files are still loaded and passed to
                        ' ImportaDati with the flag set.
                        AggiornaImportato(fi.Path, CInt(IIf(annullaOperazione, 5, 0)), "")
                    Else
                        AggiornaImportato(fi.Path, 4, "")
                    End If
                    ' A successful file does not replace an error result already set, so the
                    ' closing message still reports an earlier failure.
                    If e.Result Is Nothing Then e.Result = New Object() {False, ""}
                End If
            Catch ex As Exception
                AggiornaImportato(fi.Path, 2, ex.Message)
                ' Each failure overwrites e.Result, so the closing message shows the last error's
                ' text.
                e.Result = New Object() {True, ex.Message}
            End Try

        Next
    End Sub
    ''' <summary>
    ''' Passes the progress text as err, so AggiornaImportato shows it in place of the code-2
    ''' failure text; for example, row 40 of 120 reads "Import della riga 40 di 120 in corso...".
    ''' </summary>
    Public Sub Import_NumeroRigaCambiato(num As Integer, path As String)
        AggiornaImportato(path, 2, "Import della riga " & num & " di " & impFlus.NumeroRighe & " in corso...")
    End Sub
    ''' <summary>
    ''' Runs on the UI thread. e.Result stays Nothing when every file was skipped, and the method
    ''' then falls through to the finished or cancelled message.
    ''' </summary>
    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        ProgressBar1.Style = ProgressBarStyle.Blocks
        btnAggiungi.Enabled = True
        btnRimuovi.Enabled = True
        btnChiudi.Enabled = True
        importInCorso = False
        If e.Result IsNot Nothing AndAlso CBool(e.Result(0)) Then
            MessageBox.Show("Si è verificato il seguente errore durante l'import dei dati:" & e.Result(1), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf Not annullaOperazione Then
            MessageBox.Show("Procedura di import terminata", "Import avvenuto", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Procedura di import annullata", "Import annullato", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        ' Closing succeeds here because importInCorso was cleared above; the start button stays
        ' hidden, so each opening of the form serves one run.
        Me.Close()
    End Sub

End Class
