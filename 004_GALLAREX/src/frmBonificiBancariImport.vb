' Lets the user pick files, checks each one against earlier imports, and imports the rest on a
' background worker. Adding a file loads it into the shared BonificiBancari object to learn
' whether it was already imported. Such rows keep the earlier import's ID in their fourth column
' and are skipped later. The start button hands a list of path and ID pairs to bwkImport, whose
' DoWork loads and imports each file in turn while AggiornaImportato marshals status text back
' onto the rows. The folder and name columns form the key that ties a worker update to its row,
' and the disabled buttons plus importInCorso keep the list and the form fixed until
' RunWorkerCompleted.
Imports SharedUtils
Imports Orm.Data
Imports Orm.TableModels
Imports Orm.ViewModels
Imports System.Data.SqlClient
Imports Orm.Logic
Imports UIElement
Imports LicenseManager
Imports DataExporter
Imports System.IO


Public Class frmBonificiBancariImport

#Region "Properties"

    ''' <summary>
    ''' Read only in Load to choose the record layout, so a caller must set it before the form
    ''' loads; a value matching neither case leaves InizializzaVettoreImport uncalled.
    ''' </summary>
    Public TipoImportTracciato As BonificiBancari.TipoTracciato
    ''' <summary>
    ''' True from the confirmed start until RunWorkerCompleted; FormClosing refuses to close while
    ''' it is set.
    ''' </summary>
    Private importInCorso As Boolean = False
    ''' <summary>
    ''' One instance serves both the check in btnAggiungi_Click on the UI thread and the imports on
    ''' the worker thread; the add button is disabled while an import runs.
    ''' </summary>
    Private WithEvents impFlus As New BonificiBancari

    ''' <summary>
    ''' One entry per list row, handed to the worker so it never reads the ListView; IDImport stays
    ''' Nothing unless the row shows an earlier import.
    ''' </summary>
    Public Structure InformazioniFlusso
        Dim Path As String
        Dim IDImport As String
    End Structure
#End Region


#Region "Form Load"
    Private Sub frmEnterpriseBonificiBancariImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The transfers go to GALLAREX's own database, which Sincronizza banche dati copies into the
        ' Enterprise tables that the searches read.
        Call Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto, Nothing)
        ' Prepares impFlus for the chosen layout before any file is added, since btnAggiungi_Click
        ' already loads files through it.
        Select Case TipoImportTracciato
            Case BonificiBancari.TipoTracciato.Fino2012
                impFlus.InizializzaVettoreImport(BonificiBancari.TipoTracciato.Fino2012)
            Case BonificiBancari.TipoTracciato.Da2013
                impFlus.InizializzaVettoreImport(BonificiBancari.TipoTracciato.Da2013)
        End Select
    End Sub
#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Questa funzione controlla se il file è già stato caricato precedentemente e ritorna un bool
    ''' </summary>
    ''' <param name="nome"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ControllaSeFilePresente(ByVal nome As String) As Boolean
        ' Returns on the first row whose rebuilt path equals nome; an empty list gives False.
        For Each itm As ListViewItem In Me.lstFileImport.Items
            ' A row's full path is rebuilt from the folder and name columns, combined as the
            ' dialog's FileNames are, also for a file in a drive root.
            If IO.Path.Combine(itm.SubItems(1).Text, itm.SubItems(0).Text) = nome Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region

#Region "Events"

    Private Sub btnAggiungi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' The start button stays disabled after a run, so the first add after an import clears
            ' the finished rows and begins a new list.
            If Not Me.btnAvviaImport.Enabled Then
                Me.lstFileImport.Items.Clear()
                Me.btnAvviaImport.Enabled = True
            End If
            For Each file As String In Me.OpenFileDialog1.FileNames
                ' A file already in the list is skipped without notice.
                If Not ControllaSeFilePresente(file) Then
                    Dim infoFile As FileInfo = New FileInfo(file)

                    ' The file is loaded here only to read FlussoImportato; the worker loads it
                    ' again to import it.
                    impFlus.CaricaFile(file)
                    If impFlus.FlussoImportato Then
                        ' Column 3 keeps the earlier import's ID; bwkImport_DoWork skips any row
                        ' whose ID is not empty.
                        Dim itm As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {infoFile.Name, infoFile.DirectoryName, "File già importato, impossibile importare", impFlus.IDFlussoImportato}))
                        ' Needed so the per-column colour and bold font below take effect instead
                        ' of the row's own style.
                        itm.UseItemStyleForSubItems = False
                        itm.SubItems(2).ForeColor = Drawing.Color.Orange

                        itm.SubItems(0).Font = New Font(itm.Font, FontStyle.Bold)
                        itm.SubItems(1).Font = New Font(itm.Font, FontStyle.Bold)
                        itm.SubItems(2).Font = New Font(itm.Font, FontStyle.Bold)
                    Else
                        Dim itm As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {infoFile.Name, infoFile.DirectoryName, "Non importato", ""}))
                        itm.UseItemStyleForSubItems = False
                        itm.SubItems(2).ForeColor = Drawing.Color.Blue

                        itm.SubItems(0).Font = New Font(itm.Font, FontStyle.Bold)
                        itm.SubItems(1).Font = New Font(itm.Font, FontStyle.Bold)
                        itm.SubItems(2).Font = New Font(itm.Font, FontStyle.Bold)
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub frmEnterpriseBonificiBancariImport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Also refuses the window's close box, which disabling btnChiudi does not cover.
        If Me.importInCorso Then
            e.Cancel = True
        End If
    End Sub

    Private Sub frmEnterpriseBonificiBancariImport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        Call Dichiarazioni.InizializzaConnessioneDatabase()
    End Sub

    Private Sub btnRimuovi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        ' Nothing happens without a selection or when the user answers No.
        If Me.lstFileImport.SelectedItems.Count <> 0 Then
            If MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                For Each itm As ListViewItem In Me.lstFileImport.SelectedItems
                    Me.lstFileImport.Items.Remove(itm)
                Next
            End If
        End If
    End Sub


    Private Sub btnAvviaImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        If Me.lstFileImport.Items.Count = 0 Then
            MessageBox.Show("Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Every control that could change the list or close the form is disabled, because the
            ' worker finds its rows by path.
            importInCorso = True
            Me.btnAvviaImport.Enabled = False
            Me.btnAggiungi.Enabled = False
            Me.btnRimuovi.Enabled = False
            Me.btnChiudi.Enabled = False

            Me.ProgressBar1.Style = ProgressBarStyle.Marquee

#Region "Backgroud worker async call"
            Dim listaFileImportare As New List(Of InformazioniFlusso)
            For Each itm As ListViewItem In Me.lstFileImport.Items
                Dim tmp As New InformazioniFlusso
                ' Built with a plain backslash, exactly as AggiornaImportato rebuilds it, so both
                ' sides match: folder C:\dati and name f.txt give C:\dati\f.txt.
                tmp.Path = itm.SubItems(1).Text & "\" & itm.SubItems(0).Text
                If itm.SubItems(3).Text <> "" Then
                    tmp.IDImport = itm.SubItems(3).Text
                End If
                listaFileImportare.Add(tmp)
            Next

            ' The list travels as the worker's argument, and RunWorkerCompleted restores the
            ' controls afterwards.
            Me.bwkImport.RunWorkerAsync(listaFileImportare)

#End Region
        End If

    End Sub
#End Region

#Region "Impor thread functions"
    Public Delegate Sub AggiornaImportatoDelegato(ByVal path As String, ByVal stato As Integer, ByVal err As String)

    ''' <summary>
    ''' Cached delegate that Invoke uses to re-enter AggiornaImportato on the UI thread.
    ''' </summary>
    Dim agg As AggiornaImportatoDelegato = AddressOf AggiornaImportato

    ''' <summary>
    ''' Questa funzione aggiorna il record relativo all'import appena effettuato
    ''' </summary>
    ''' <param name="path"></param>
    ''' <param name="stato"></param>
    ''' <remarks></remarks>
    Private Sub AggiornaImportato(ByVal path As String, ByVal stato As Integer, ByVal err As String)
        ' From the worker the call is marshalled with the synchronous Invoke, so the worker waits
        ' until the row is updated.
        If Me.InvokeRequired Then
            Me.Invoke(agg, path, stato, err)
        Else
            Dim itmListView As ListViewItem = Nothing

            For Each itm As ListViewItem In Me.lstFileImport.Items
                ' The first row whose path matches is used; if none matches, the update is
                ' dropped.
                If itm.SubItems(1).Text & "\" & itm.SubItems(0).Text = path Then
                    itmListView = itm
                    Exit For
                End If
            Next
            If Not itmListView Is Nothing Then
                ' A non-empty err replaces only the status text and keeps the previous colour,
                ' such as the DimGray set by state -1 while row progress messages arrive.
                If err <> "" Then
                    itmListView.SubItems(2).Text = err
                Else
                    ' States sent from this form: -1 started, 0 done, 2 failed with an exception,
                    ' 4 file rejected by CaricaFile.
                    Select Case stato
                        Case -1
                            itmListView.SubItems(2).Text = "Import in corso..."
                            itmListView.SubItems(2).ForeColor = Drawing.Color.DimGray
                        Case 0
                            itmListView.SubItems(2).Text = "Import completato con successo"
                            itmListView.SubItems(2).ForeColor = Drawing.Color.Green
                        Case 1
                            itmListView.SubItems(2).Text = "Import completato con errori - Errore:" & err
                            itmListView.SubItems(2).ForeColor = Drawing.Color.Yellow
                        Case 2
                            itmListView.SubItems(2).Text = "Import non riuscito - Errore:" & err
                            itmListView.SubItems(2).ForeColor = Drawing.Color.Red
                        Case 3
                            itmListView.SubItems(2).Text = "Cancellazione vecchio flusso in corso..."
                            itmListView.SubItems(2).ForeColor = Drawing.Color.DimGray
                        Case 4
                            itmListView.SubItems(2).Text = "Import non riuscito, file non valido..."
                            itmListView.SubItems(2).ForeColor = Drawing.Color.Red
                    End Select
                End If
            End If
        End If
    End Sub


#End Region

#Region "Import Event Handlers"
    Private Sub bwkImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        For Each infFile As InformazioniFlusso In e.Argument
            Try
                ' Rows carrying an earlier import ID are not imported again; Visual Basic compares
                ' Nothing as equal to an empty string, so new rows pass.
                If infFile.IDImport <> "" Then
                    Continue For
                End If
                AggiornaImportato(infFile.Path, -1, "")
                If impFlus.CaricaFile(infFile.Path) Then
                    ' Removing first keeps exactly one subscription even though this runs once per
                    ' file.
                    RemoveHandler impFlus.NumeroRigaCambiato, AddressOf Import_NumeroRigaCambiato
                    AddHandler impFlus.NumeroRigaCambiato, AddressOf Import_NumeroRigaCambiato
                    impFlus.ImportaDati()
                    AggiornaImportato(infFile.Path, 0, "")
                Else
                    AggiornaImportato(infFile.Path, 4, "")
                End If
            Catch ex As Exception
                AggiornaImportato(infFile.Path, 2, ex.Message)
            End Try
        Next
    End Sub


    Public Sub Import_NumeroRigaCambiato(ByVal num As Integer, ByVal path As String)
        ' State 2 with a non-empty message only rewrites the text; for example, num 5 of 120 rows
        ' shows Import della riga 5 di 120 in corso...
        AggiornaImportato(path, 2, "Import della riga " & num & " di " & impFlus.NumeroRighe & " in corso...")
    End Sub


    ''' <summary>
    ''' Runs after every file has been handled; the start button stays disabled, so the next add
    ''' clears the list.
    ''' </summary>
    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        Me.ProgressBar1.Style = ProgressBarStyle.Blocks
        Me.btnAggiungi.Enabled = True
        Me.btnRimuovi.Enabled = True
        Me.btnChiudi.Enabled = True
        Me.importInCorso = False
        MessageBox.Show("Procedura di import terminata", "Import avvenuto", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

End Class
