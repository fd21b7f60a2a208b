' Lets the user pick files, lists each one with its directory, status and any existing import ID,
' and imports the pending ones on a background worker. When a file is added, the shared impFlus
' object reports whether that flow was already imported, and its ID goes in the fourth column.
' Starting the import copies every row into InformazioniFlusso records, and the worker skips any
' record that carries an ID. Progress reaches the list through AggiornaImportato, which marshals
' the update to the UI thread and finds the row by directory and name. importInCorso and the
' disabled buttons keep the list and the form fixed until the worker completes.
Imports OrmDataLibrary.Data.SmartClass
Imports OrmDataLibrary.Data.SmartClass.AziendeEntity
Imports UtilityGallarex
Imports System.IO
Imports OrmDataLibrary.Data.SmartClass.UtenzeAcquaTemp
Imports OrmDataLibrary.Data.SmartClass.UtenzeAcqua

Public Class frmUtenzeAcquaImport2

    ''' <summary>
    ''' One record per listed row, handed to the worker so that it never reads the ListView. An
    ''' empty or Nothing IDImport means the file still has to be imported.
    ''' </summary>
    Structure InformazioniFlusso
        Public Path As String
        Public IDImport As String
    End Structure

    ''' <summary>
    ''' Set when the worker starts and cleared in RunWorkerCompleted. While it is set, FormClosing
    ''' refuses to close the form.
    ''' </summary>
    Private importInCorso As Boolean = False

    ''' <summary>
    ''' Oggetto utilizzato all'interno del form e contiene la classe che importa i dati nel database
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents impFlus As New UtenzeAcquaImportTracciatoMinisteriale

    ''' <summary>
    ''' Returns True when the full path is already listed, so btnAggiungi_Click silently skips
    ''' duplicates.
    ''' </summary>
    Public Function ControllaSeFilePresente(ByVal nome As String) As Boolean

        For Each item As ListViewItem In lstFileImport.Items
            ' Rows are matched on directory combined with name, also for a file in a drive root.
            If IO.Path.Combine(item.SubItems(1).Text, item.SubItems(0).Text) = nome Then Return True
        Next
        Return False

    End Function

    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click

        'Seleziono il file da elaborare
        If ofdFile.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' btnAvviaImport is not re-enabled when a run finishes, so adding files after an
            ' import clears the old list and starts a fresh one.
            If btnAvviaImport.Enabled = False Then
                lstFileImport.Items.Clear()
                btnAvviaImport.Enabled = True
            End If

            'Analizzo tutti i files selezionati
            For Each nomefile As String In ofdFile.FileNames

                If Not ControllaSeFilePresente(nomefile) Then
                    ' FileInfo splits the path into the name and directory that fill columns 0 and
                    ' 1.
                    Dim financetti As FileInfo = New System.IO.FileInfo(nomefile)
                    ' CaricaFile runs on the UI thread, and FlussoImportato and IDFlussoImportato
                    ' are read right after it, so they describe this file.
                    impFlus.CaricaFile(nomefile)

                    If impFlus.FlussoImportato Then
                        'Il file risulta già importato nel database
                        Dim richiesta As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {financetti.Name, financetti.DirectoryName, "File già importato, impossibile importare", impFlus.IDFlussoImportato}))
                        richiesta.UseItemStyleForSubItems = False
                        richiesta.SubItems(2).ForeColor = Color.Orange
                        richiesta.SubItems(0).Font = New Font(richiesta.Font, FontStyle.Bold)
                        richiesta.SubItems(1).Font = New Font(richiesta.Font, FontStyle.Bold)
                        richiesta.SubItems(2).Font = New Font(richiesta.Font, FontStyle.Bold)
                    Else
                        Dim richiesta As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {financetti.Name, financetti.DirectoryName, "Non importato", ""}))
                        richiesta.UseItemStyleForSubItems = False
                        richiesta.SubItems(2).ForeColor = Color.Blue
                        richiesta.SubItems(0).Font = New Font(richiesta.Font, FontStyle.Bold)
                        richiesta.SubItems(1).Font = New Font(richiesta.Font, FontStyle.Bold)
                        richiesta.SubItems(2).Font = New Font(richiesta.Font, FontStyle.Bold)
                    End If
                End If

            Next


        End If

    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click

        Me.Close()

    End Sub

    Private Sub frmImportUtenzeElettriche_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' The close button is disabled during an import, but the window can still be closed in
        ' other ways, so closing is cancelled here too.
        If importInCorso Then e.Cancel = True

    End Sub

    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click

        If lstFileImport.SelectedItems.Count = 0 Then Exit Sub
        If MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            For Each element As ListViewItem In lstFileImport.SelectedItems
                lstFileImport.Items.Remove(element)
            Next
        End If


    End Sub

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click

        If lstFileImport.Items.Count = 0 Then
            MessageBox.Show("Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim infoFlussi As List(Of InformazioniFlusso)

        If MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' The buttons are disabled before the worker starts so that no row can be added or
            ' removed while AggiornaImportato is still looking rows up by path.
            importInCorso = True
            btnAvviaImport.Enabled = False
            btnAggiungi.Enabled = False
            btnRimuovi.Enabled = False
            btnChiudi.Enabled = False
            ProgressBar1.Style = ProgressBarStyle.Marquee

            infoFlussi = New List(Of InformazioniFlusso)

            For Each item As ListViewItem In lstFileImport.Items
                Dim nuInfofl As New InformazioniFlusso
                ' The key is the directory, a backslash and the name. AggiornaImportato matches
                ' rows with the same concatenation, so the two must stay in step.
                nuInfofl.Path = item.SubItems(1).Text & "\" & item.SubItems(0).Text
                ' When column 3 is blank, IDImport stays Nothing. VB string comparison treats
                ' Nothing as equal to "", so the worker still imports the row.
                If item.SubItems(3).Text <> "" Then nuInfofl.IDImport = item.SubItems(3).Text
                infoFlussi.Add(nuInfofl)
            Next

            ' The worker gets the snapshot list, not the ListView items.
            bwkImport.RunWorkerAsync(infoFlussi)

        End If


    End Sub

    Delegate Sub AggiornaImportatoDelegato(ByVal path As String, ByVal stato As Integer, ByVal err As String)
    ''' <summary>
    ''' Me.Invoke re-enters AggiornaImportato through this delegate on the UI thread. Invoke waits
    ''' for the update, so the worker blocks until the row is updated.
    ''' </summary>
    Dim agg As New AggiornaImportatoDelegato(AddressOf AggiornaImportato)
    Private Sub AggiornaImportato(ByVal path As String, ByVal stato As Integer, ByVal err As String)

        If Me.InvokeRequired Then
            Me.Invoke(agg, path, stato, err)
        Else

            Dim item As ListViewItem = Nothing
            For Each element As ListViewItem In lstFileImport.Items
                If element.SubItems(1).Text & "\" & element.SubItems(0).Text = path Then
                    item = element
                    Exit For
                End If
            Next

            ' If no row matches the path, the update is dropped.
            If Not item Is Nothing Then
                ' A non-empty err replaces the status text and keeps the current colour, and stato
                ' is then ignored. Import_NumeroRigaCambiato relies on this.
                If err <> "" Then
                    item.SubItems(2).Text = err
                Else
                    ' Any stato not listed here leaves the row unchanged.
                    Select Case stato
                        Case -1
                            item.SubItems(2).Text = "Import in corso..."
                            item.SubItems(2).ForeColor = Color.DimGray
                        Case 0
                            item.SubItems(2).Text = "Import completato con successo"
                            item.SubItems(2).ForeColor = Color.Green
                        Case 1
                            item.SubItems(2).Text = "Import completato con errori"
                            item.SubItems(2).ForeColor = Color.Yellow
                        Case 2
                            item.SubItems(2).Text = "Import non riuscito"
                            item.SubItems(2).ForeColor = Color.Red
                        Case 3
                            item.SubItems(2).Text = "Cancellazione vecchio flusso in corso..."
                            item.SubItems(2).ForeColor = Color.DimGray
                        Case 4
                            item.SubItems(2).Text = "Import non riuscito, file non valido..."
                            item.SubItems(2).ForeColor = Color.Red
                    End Select
                End If
            End If

        End If

    End Sub

    Private Sub bwkImport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork


        For Each inf As InformazioniFlusso In CType(e.Argument, List(Of InformazioniFlusso))
            Try
                ' A row that is already imported keeps the orange status it got when it was added.
                If inf.IDImport <> "" Then
                    'Il file risulta già importato, quindi viene saltato
                Else
                    AggiornaImportato(inf.Path, -1, "")
                    If impFlus.CaricaFile2(inf.Path) Then
                        ' The handler is removed before it is added, so it stays attached once.
                        ' Otherwise each file in the loop would add another subscription, and
                        ' every row change would update the list several times.
                        RemoveHandler impFlus.NumeroRigaCambiato, AddressOf Import_NumeroRigaCambiato
                        AddHandler impFlus.NumeroRigaCambiato, AddressOf Import_NumeroRigaCambiato
                        impFlus.ImportaDati2()
                        ' Reached only when ImportaDati2 returns without throwing.
                        AggiornaImportato(inf.Path, 0, "")
                    Else
                        AggiornaImportato(inf.Path, 4, "")
                    End If
                End If
            Catch ex As Exception
                'Se da un errore all'inizializzazione del file è un errore bloccante (file non importabile del tutto) quindi per
                'questo dichiaro l'errore e passo al successivo
                AggiornaImportato(inf.Path, 2, "")
            End Try
        Next

    End Sub

    Sub Import_NumeroRigaCambiato(ByVal num As Integer, ByVal path As String)

        ' Because the text is passed as err, stato 2 is ignored and the colour left by stato -1
        ' remains. For example, num 5 with NumeroRighe 120 shows "Import della riga 5 di 120 in
        ' corso...".
        AggiornaImportato(path, 2, "Import della riga " & CStr(num) & " di " & CStr(impFlus.NumeroRighe) & " in corso...")

    End Sub

    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted

        ' This runs on the UI thread and gives back every control except btnAvviaImport. A new run
        ' therefore needs files to be added again, which clears the list.
        ProgressBar1.Style = ProgressBarStyle.Blocks
        btnAggiungi.Enabled = True
        btnRimuovi.Enabled = True
        btnChiudi.Enabled = True
        importInCorso = False
        MessageBox.Show("Procedura di import terminata", "Import avvenuto", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub frmUtenzeAcquaImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'INIZIALIZZO LA CONNESSIONE AL DB
        ' The supplies go to GALLAREX's own database, which Sincronizza banche dati copies into the
        ' Enterprise tables that the searches read.
        Dim dbConn As Orm.Data.OrmDb = Nothing
        ' This switches the shared connection for as long as the form is open, and FormClosed
        ' switches it back.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto, dbConn)


    End Sub

    Private Sub frmUtenzeAcquaImport2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        Dichiarazioni.InizializzaConnessioneDatabase()
    End Sub

End Class
