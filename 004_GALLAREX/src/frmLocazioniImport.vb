' Lets the user pick lease data files, checks each one through a shared Locazioni instance and
' lists it with a status, then imports the files one after another on a background worker. The
' import kind set through ChiamanteTipoImport before the form loads decides the window title and
' is passed to every CaricaFile and ImportaDati call. The list view is the shared state: column 0
' holds the file name, 1 the directory, 2 the status text and 3 the ID of an earlier import. The
' worker reports through AggiornaImportato, which moves the call to the UI thread and finds the
' row by rebuilding its path.
Imports Orm.Data

Public Class frmLocazioniImport

    ''' <summary>
    ''' The signature matches AggiornaImportato, so a call from the worker thread can be passed back
    ''' to the UI thread through Control.Invoke.
    ''' </summary>
    Public Delegate Sub AggiornaImportatoDelegato(ByVal path As String, ByVal stato As Integer, ByVal err As String)

    ''' <summary>
    ''' One queued file: the path the worker loads and, when the list row had one, the ID of the
    ''' earlier import.
    ''' </summary>
    Public Structure InformazioniFlusso
        Public Path As String
        Public IDImport As String
    End Structure

    ''' <summary>
    ''' Stays True from the start click until RunWorkerCompleted, and FormClosing cancels every
    ''' close while it is set.
    ''' </summary>
    Private importInCorso As Boolean = False

    ''' <summary>
    ''' A single instance is used on the UI thread to check files as they are added and on the
    ''' worker to import them, so its flags and NumeroRighe describe the last file loaded.
    ''' </summary>
    Private WithEvents impFlus As New Locazioni

    Private mChiamanteTipoImport As Locazioni.TipoImport

    ''' <summary>
    ''' A cached delegate to AggiornaImportato, handed to Invoke when the call comes from the worker
    ''' thread.
    ''' </summary>
    Private agg As New AggiornaImportatoDelegato(AddressOf AggiornaImportato)

    ''' <summary>
    ''' Passa il tipo di file da caricare per indicare al generatore di eseguire l'accopiamento delle giuste proprieta
    ''' </summary>
    Public Property ChiamanteTipoImport() As Locazioni.TipoImport
        Get
            Return Me.mChiamanteTipoImport
        End Get
        Set(ByVal value As Locazioni.TipoImport)
            Me.mChiamanteTipoImport = value
        End Set
    End Property

    ''' <summary>
    ''' Compares directory combined with name with the full path from the dialog, e.g.
    ''' "C:\dati\ACCLOC01.run", so a file already in the list is not added twice.
    ''' </summary>
    Public Function ControllaSeFilePresente(ByVal nome As String) As Boolean
        ' Column 1 is the directory and column 0 the file name, as filled in btnAggiungi_Click.
        For Each itm As ListViewItem In lstFileImport.Items
            If IO.Path.Combine(itm.SubItems(1).Text, itm.SubItems(0).Text) = nome Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        ' RunWorkerCompleted re-enables every button except the start button, so the first add
        ' after a run clears the old result rows before listing the new files.
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If btnAvviaImport.Enabled = False Then
                lstFileImport.Items.Clear()
                btnAvviaImport.Enabled = True

            End If

            ' Files already in the list are skipped without a message.
            For Each filePath As String In OpenFileDialog1.FileNames

                If Not ControllaSeFilePresente(filePath) Then
                    Dim info As New IO.FileInfo(filePath)
                    Dim item As ListViewItem
                    ' The Boolean result is not read here, and the row's kind comes from the two
                    ' flags the load leaves set.
                    impFlus.CaricaFile(filePath, ChiamanteTipoImport)

                    ' Red row: the load marked the file as not importable, and column 3 still
                    ' takes IDFlussoImportato.
                    If impFlus.FlussoNonImportabile Then
                        item = lstFileImport.Items.Add(New ListViewItem(New String() {info.Name, info.DirectoryName, "File non importabile. Verificare gli errori nel file di log.", impFlus.IDFlussoImportato}))
                        item.UseItemStyleForSubItems = False
                        item.SubItems(2).ForeColor = Color.Red
                        item.SubItems(0).Font = New Font(item.Font, FontStyle.Bold)
                        item.SubItems(1).Font = New Font(item.Font, FontStyle.Bold)
                        item.SubItems(2).Font = New Font(item.Font, FontStyle.Bold)

                    ElseIf impFlus.FlussoImportato Then
                        'c'è già un flusso importato
                        item = lstFileImport.Items.Add(New ListViewItem(New String() {info.Name, info.DirectoryName, "File già importato, impossibile importare", impFlus.IDFlussoImportato}))
                        item.UseItemStyleForSubItems = False
                        item.SubItems(2).ForeColor = Color.Orange
                        item.SubItems(0).Font = New Font(item.Font, FontStyle.Bold)
                        item.SubItems(1).Font = New Font(item.Font, FontStyle.Bold)
                        item.SubItems(2).Font = New Font(item.Font, FontStyle.Bold)

                    Else
                        'non c'è un flusso importato. Si aggi
                        item = lstFileImport.Items.Add(New ListViewItem(New String() {info.Name, info.DirectoryName, "Non importato", ""}))
                        item.UseItemStyleForSubItems = False
                        item.SubItems(2).ForeColor = Color.Blue
                        item.SubItems(0).Font = New Font(item.Font, FontStyle.Bold)
                        item.SubItems(1).Font = New Font(item.Font, FontStyle.Bold)
                        item.SubItems(2).Font = New Font(item.Font, FontStyle.Bold)

                    End If
                End If
            Next
        End If
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing is refused only during a run, and this also blocks the window's own close box, not
    ''' just the disabled close button.
    ''' </summary>
    Private Sub frmImportUtenzeElettriche_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If importInCorso Then
            e.Cancel = True
        End If
    End Sub

    Private Sub frmLocazioniImport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        Dichiarazioni.InizializzaConnessioneDatabase()
    End Sub

    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        If lstFileImport.SelectedItems.Count <> 0 Then
            If MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' One confirmation covers the whole selection, and nothing is asked when nothing
                ' is selected.
                For Each selItem As ListViewItem In lstFileImport.SelectedItems
                    lstFileImport.Items.Remove(selItem)
                Next
            End If
        End If
    End Sub

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        If lstFileImport.Items.Count = 0 Then
            MessageBox.Show("Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            'Esce se non ci sono file nell'elenco
            Exit Sub
        End If

        If MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            'impostazione della form in modalita import
            importInCorso = True
            btnAvviaImport.Enabled = False
            btnAggiungi.Enabled = False
            btnRimuovi.Enabled = False
            btnChiudi.Enabled = False

            ' The marquee only shows activity, and per-file progress appears in column 2.
            ProgressBar1.Style = ProgressBarStyle.Marquee


            'creazione e popolamento della lista di elementi da importare
            Dim flussiDaImportare As New List(Of InformazioniFlusso)

            For Each itm As ListViewItem In lstFileImport.Items
                Dim infoFlus As New InformazioniFlusso
                With infoFlus
                    ' This path must be built exactly as in
                    ' AggiornaImportato, e.g. "C:\dati" & "\" & "ACCLOC01.run", because the status
                    ' updates find their row by this string.
                    .Path = itm.SubItems(1).Text & "\" & itm.SubItems(0).Text


                    ' Rows without an ID leave IDImport as Nothing, which the worker's = "" test
                    ' treats as empty, so those files are imported.
                    If itm.SubItems(3).Text <> "" Then
                        .IDImport = itm.SubItems(3).Text
                    End If

                End With
                flussiDaImportare.Add(infoFlus)

            Next

            ' The list is the worker's argument, and DoWork reads it back from e.Argument as an
            ' IEnumerable.
            bwkImport.RunWorkerAsync(flussiDaImportare)

        End If

    End Sub

    Private Sub AggiornaImportato(ByVal path As String, ByVal stato As Integer, ByVal err As String)
        'controllo per lo smistamento tra thread
        If Me.InvokeRequired Then
            Me.Invoke(agg, New Object() {path, stato, err})
        Else
            'Ricerca e aggiornamento dell'elemento importato
            Dim eleListView As ListViewItem = Nothing
            For Each itm As ListViewItem In lstFileImport.Items
                ' This uses the same concatenation as btnAvviaImport_Click, and if no row matches,
                ' the update is dropped.
                If itm.SubItems(1).Text & "\" & itm.SubItems(0).Text = path Then
                    eleListView = itm
                    Exit For
                End If
            Next
            If Not eleListView Is Nothing Then

                ' A non-empty err replaces the status text, ignores stato and keeps the current
                ' colour. For example, Import_NumeroRigaCambiato sends stato 2 with a row counter,
                ' and the row keeps the grey it had.
                If err <> "" Then
                    'c'è un errore da visualizzare
                    eleListView.SubItems(2).Text = err
                Else
                    'aggiornamento in base allo stato dell'import
                    Select Case stato
                        Case -1 'Import in corso
                            eleListView.SubItems(2).Text = "Import in corso..."
                            eleListView.SubItems(2).ForeColor = Color.DimGray
                        Case 0 'Import riuscito
                            eleListView.SubItems(2).Text = "Import completato con successo"
                            eleListView.SubItems(2).ForeColor = Color.Green

                        Case 1 'Import riuscito con errori
                            eleListView.SubItems(2).Text = "Import completato con errori"
                            eleListView.SubItems(2).ForeColor = Color.Yellow

                        Case 2 'Import non riuscito
                            eleListView.SubItems(2).Text = "Import non riuscito"
                            eleListView.SubItems(2).ForeColor = Color.Red

                        Case 3 'Cancellazione flusso precedente
                            eleListView.SubItems(2).Text = "Cancellazione vecchio flusso in corso..."
                            eleListView.SubItems(2).ForeColor = Color.DimGray

                        Case 4 'Import non riuscito
                            eleListView.SubItems(2).Text = "Import non riuscito, file non valido..."
                            eleListView.SubItems(2).ForeColor = Color.Red

                    End Select
                End If
            End If
        End If
    End Sub

    Private Sub bwkImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        ' The files run in list order on the worker thread, all through the same impFlus.
        For Each flus As InformazioniFlusso In CType(e.Argument, IEnumerable)
            ' Each file has its own Try, so an exception in one marks that row as failed (state 2)
            ' and the loop goes on with the next file.
            Try
                With flus
                    'Metto il controllo sull'id in modo da controllare solo i file non importati
                    If .IDImport = "" Then
                        AggiornaImportato(.Path, -1, "")
                        ' The file is loaded again here, and False shows state 4 without calling
                        ' ImportaDati.
                        If impFlus.CaricaFile(flus.Path, ChiamanteTipoImport) Then
                            ' Removing the handler before adding it keeps a single subscription,
                            ' because the same impFlus is reused for every file in every run.
                            RemoveHandler impFlus.NumeroRigaCambiato, AddressOf Import_NumeroRigaCambiato
                            AddHandler impFlus.NumeroRigaCambiato, AddressOf Import_NumeroRigaCambiato
                            impFlus.ImportaDati(ChiamanteTipoImport)
                            ' State 0 is set only after ImportaDati returns without throwing.
                            AggiornaImportato(flus.Path, 0, "")
                        Else
                            'Il file non è valido
                            AggiornaImportato(flus.Path, 4, "")
                        End If

                    End If
                End With
            Catch ex As Exception
                'non importabile qualcosa è andato storto
                AggiornaImportato(flus.Path, 2, "")
            End Try
        Next

    End Sub

    ''' <summary>
    ''' impFlus raises this on the worker thread while rows are imported, and the total comes from
    ''' NumeroRighe, giving for example "Import della riga 15 di 200 in corso...".
    ''' </summary>
    Public Sub Import_NumeroRigaCambiato(ByVal num As Integer, ByVal path As String)
        AggiornaImportato(path, 2, "Import della riga " & num & " di " & impFlus.NumeroRighe & " in corso...")
    End Sub

    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        ' This runs on the UI thread once the loop ends, which the per-file Catch lets it reach
        ' even when some files failed.
        ProgressBar1.Style = ProgressBarStyle.Blocks
        btnAggiungi.Enabled = True
        btnRimuovi.Enabled = True
        btnChiudi.Enabled = True

        ' Clearing the flag lets the form close again.
        importInCorso = False
        MessageBox.Show("Procedura di import terminata", "Import avvenuto", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub frmLocazioniImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The leases go to GALLAREX's own database, which Sincronizza banche dati copies into the
        ' Enterprise tables that the searches read.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto, Nothing)
        ' The title tells the user which file prefix the chosen import kind expects, and a kind
        ' not listed here keeps the title set at design time.
        Select Case ChiamanteTipoImport
            Case Locazioni.TipoImport.ContrattiTelematici
                Me.Text = "Import locazioni - Contratti telematici. (Il file iniza con la sigla ACCLOC)"
            Case Locazioni.TipoImport.VariazioniContrattiTelematici
                Me.Text = "Import locazioni - Variazioni ai contratti telematiche .(Il file inizia per il codice catastale del comune)"
            Case Locazioni.TipoImport.ContrattiLocazioneManuali
                Me.Text = "Import locazioni - Contratti di locazione manuale. (Il file inizia con la sigla CONLOC)"
            Case Locazioni.TipoImport.AttiLocazioneManuali
                Me.Text = "Import locazioni - Atti di locazione manuale registrati nell'anno. (Il file inizia con la sigla ATTLOC)"
            Case Locazioni.TipoImport.ContrattiTelematiciConIdentificativi
                Me.Text = "Import locazioni - Contratti telematici con identificativo immobile. (Il file iniza con la sigla ACCLOC) v2012"
            Case Locazioni.TipoImport.ContrattiTelematiciConIdentificativi_PrimaVersione
                Me.Text = "Import locazioni - Contratti telematici con identificativo immobile. (Il file iniza con la sigla ACCLOC) v2011"
        End Select
    End Sub

End Class
