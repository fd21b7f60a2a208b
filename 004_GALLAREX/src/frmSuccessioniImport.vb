' Lets the user pick files, shows each file's import state in a list, and imports the files not
' yet imported on a background worker. Adding a file loads it through the shared Successioni
' instance to learn whether it was already imported. The start button copies each row's path and
' ID into a list for the worker, which skips rows that carry an ID. The worker reports progress
' and results through AggiornaImportato, which marshals to the UI thread and finds the row by its
' rebuilt path. While the worker runs, the buttons are disabled and closing is cancelled.
Option Strict On ' disallow implicit conversions from Double to Integer, MUST BE THE FIRST LINE OF CODE

Imports Orm
Imports Orm.Data
Imports System.IO
Imports System.Data.SqlClient

Public Class frmSuccessioniImport

    Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Set when the import starts and cleared only when the worker completes; FormClosing reads it
    ''' to refuse closing in between.
    ''' </summary>
    Private importInCorso As Boolean = False
    ''' <summary>
    ''' One instance serves both the UI thread's already-imported check on add and the worker's
    ''' import, so its loaded file changes with each CaricaFile call.
    ''' </summary>
    Private WithEvents impFlus As New Successioni
    ''' <summary>
    ''' Holds a row's full path and, for a file already imported, its ID; an empty ID is what makes
    ''' the worker import the file.
    ''' </summary>
    Public Structure InformazioniFlusso
        Public Path As String
        Public IDImport As String
    End Structure
    Dim agg As New AggiornaImportatoDelegato(AddressOf AggiornaImportato)
    
    ''' <summary>
    ''' Matches by plain string equality on the combined path, so the same file spelled with
    ''' different letter case counts as a new file.
    ''' </summary>
    Public Function ControllaSeFilePresente(ByVal nome As String) As Boolean
        For Each a As ListViewItem In lstFileImport.Items
            ' The directory and file name are combined as the dialog's full path is, also for a
            ' file in a drive root.
            If IO.Path.Combine(a.SubItems(1).Text, a.SubItems(0).Text) = nome Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        Dim fPath As String
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The start button is disabled when an import starts and is not re-enabled when it
            ' completes, so the first add after a run clears the old rows and their results.
            If btnAvviaImport.Enabled = False Then
                lstFileImport.Items.Clear()

                btnAvviaImport.Enabled = True
            End If
            For Each fPath In OpenFileDialog1.FileNames
                If ControllaSeFilePresente(fPath) = False Then
                    Dim info As New FileInfo(fPath)


                    ' Loading the file here sets FlussoImportato and IDFlussoImportato for the
                    ' check below; the Boolean this call returns is not used here.
                    impFlus.CaricaFile(fPath)
                    If impFlus.FlussoImportato Then
                        ' Column 3 keeps the existing import ID; a non-empty value there makes the
                        ' worker skip this row.
                        Dim lv1 As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {info.Name, info.DirectoryName, "File già importato, impossibile importare", impFlus.IDFlussoImportato}))
                        lv1.UseItemStyleForSubItems = False
                        lv1.SubItems(2).ForeColor = Color.Orange
                        lv1.SubItems(0).Font = New Font(lv1.Font, FontStyle.Bold)
                        lv1.SubItems(1).Font = New Font(lv1.Font, FontStyle.Bold)
                        lv1.SubItems(2).Font = New Font(lv1.Font, FontStyle.Bold)
                    Else

                        ' An empty column 3 marks the row for import.
                        Dim lv1 As ListViewItem = lstFileImport.Items.Add(New ListViewItem(New String() {info.Name, info.DirectoryName, "Non importato", ""}))
                        lv1.UseItemStyleForSubItems = False
                        lv1.SubItems(2).ForeColor = Color.Blue
                        lv1.SubItems(0).Font = New Font(lv1.Font, FontStyle.Bold)
                        lv1.SubItems(1).Font = New Font(lv1.Font, FontStyle.Bold)
                        lv1.SubItems(2).Font = New Font(lv1.Font, FontStyle.Bold)
                    End If


                End If
               
            Next
        End If
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub frmImportUtenzeElettriche_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' btnChiudi is already disabled during a run, so this also covers closing through the
        ' title bar.
        If importInCorso Then
            e.Cancel = True
        End If
    End Sub

    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        If lstFileImport.SelectedItems.Count <> 0 Then
            If MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                For Each lv1 As ListViewItem In lstFileImport.SelectedItems
                    lstFileImport.Items.Remove(lv1)
                Next
            End If
        End If
    End Sub

   
    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        If lstFileImport.Items.Count = 0 Then
            MessageBox.Show("Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            importInCorso = True

            btnAvviaImport.Enabled = False
            btnAggiungi.Enabled = False
            btnRimuovi.Enabled = False
            btnChiudi.Enabled = False

            ' The marquee only shows activity; per-file progress appears in each row's status
            ' column.
            ProgressBar1.Style = ProgressBarStyle.Marquee
            Dim listaPath As New List(Of InformazioniFlusso)
            For Each lv1 As ListViewItem In lstFileImport.Items
                Dim infoFlusso As New InformazioniFlusso
                ' Built the same way AggiornaImportato rebuilds each row's path, so the worker's
                ' updates find their row.
                infoFlusso.Path = lv1.SubItems(1).Text & "\" & lv1.SubItems(0).Text
                If lv1.SubItems(3).Text <> "" Then
                    infoFlusso.IDImport = lv1.SubItems(3).Text
                End If
                listaPath.Add(infoFlusso)
            Next


            ' The worker receives a copy of the row data rather than the ListView items, which
            ' belong to the UI thread.
            Me.bwkImport.RunWorkerAsync(listaPath)


        End If
    End Sub

    ''' <summary>
    ''' Status codes: -1 running, 0 success, 1 completed with errors, 2 failed, 3 deleting the old
    ''' flow, 4 invalid file.
    ''' </summary>
    Public Delegate Sub AggiornaImportatoDelegato(ByVal path As String, ByVal stato As Integer, ByVal err As String)
    Private Sub AggiornaImportato(ByVal path As String, ByVal stato As Integer, ByVal err As String)
        ' From the worker, Invoke runs this same method synchronously on the UI thread through
        ' agg, so the worker waits until the row is updated.
        If Me.InvokeRequired Then
            Me.Invoke(agg, New Object() {path, stato, err})
        Else
            Dim campo As ListViewItem = Nothing
            For Each lv1 As ListViewItem In lstFileImport.Items
                ' Example: name "a.txt" and directory "C:\dati" match path "C:\dati\a.txt"; when
                ' no row matches, the update is dropped.
                If lv1.SubItems(1).Text & "\" & lv1.SubItems(0).Text = path Then
                    campo = lv1
                    Exit For
                End If
            Next

            If campo IsNot Nothing Then
                ' A non-empty err replaces the status text and leaves the current colour
                ' unchanged.
                If err <> "" Then
                    campo.SubItems(2).Text = err
                Else
                    Select Case stato
                        Case -1
                            campo.SubItems(2).Text = "Import in corso..."
                            campo.SubItems(2).ForeColor = Color.DimGray
                        Case 0
                            campo.SubItems(2).Text = "Import completato con successo"
                            campo.SubItems(2).ForeColor = Color.Green
                        Case 1
                            campo.SubItems(2).Text = "Import completato con errori"
                            campo.SubItems(2).ForeColor = Color.Yellow
                        Case 2
                            campo.SubItems(2).Text = "Import non riuscito"
                            campo.SubItems(2).ForeColor = Color.Red
                        Case 3
                            campo.SubItems(2).Text = "Cancellazione vecchio flusso in corso..."
                            campo.SubItems(2).ForeColor = Color.DimGray
                        Case 4
                            campo.SubItems(2).Text = "Import non riuscito, file non valido..."
                            campo.SubItems(2).ForeColor = Color.Red
                    End Select
                End If
            End If
        End If
    End Sub

    Private Sub bwkImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork

        ' The argument is the list handed to RunWorkerAsync.
        For Each info As InformazioniFlusso In CType(e.Argument(), IEnumerable)
            Try
                ' Rows already imported are passed over and keep their orange status.
                If info.IDImport <> "" Then
                    Continue For
                End If

                ' The running status appears before the load, which can take time.
                Me.AggiornaImportato(info.Path, -1, "")
                If impFlus.CaricaFile(info.Path) Then

                    ' Removing before adding keeps a single subscription, even though the same
                    ' impFlus is reused for every file.
                    RemoveHandler impFlus.NumeroRigaCambiato, AddressOf Import_NumeroRigaCambiato
                    AddHandler impFlus.NumeroRigaCambiato, AddressOf Import_NumeroRigaCambiato
                    impFlus.ImportaDati()
                    Me.AggiornaImportato(info.Path, 0, "")

                Else
                    ' CaricaFile returned False, so the file is reported as not valid and no
                    ' import is attempted.
                    Me.AggiornaImportato(info.Path, 4, "")
                End If
            Catch ex As Exception


                Me.AggiornaImportato(info.Path, 2, "")
            End Try
        Next
    End Sub

    Public Sub Import_NumeroRigaCambiato(ByVal num As Integer, ByVal path As String)
        ' The message travels as err, so the status reads, for example, "Import della riga 5 di
        ' 120 in corso..." and keeps the grey set for code -1; the stato value 2 is not used
        ' because err is non-empty.
        Me.AggiornaImportato(path, 2, "Import della riga " & num & " di " & impFlus.NumeroRighe & " in corso...")
    End Sub

    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted

        ' Runs on the UI thread once every file has been processed; btnAvviaImport stays disabled,
        ' so a new run needs an add, which clears the list.
        ProgressBar1.Style = ProgressBarStyle.Blocks

        btnAggiungi.Enabled = True
        btnRimuovi.Enabled = True
        btnChiudi.Enabled = True

        importInCorso = False
        MessageBox.Show("Procedura di import terminata", "Import avvenuto", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub frmSuccessioniImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This runs on Load, before any button can be clicked, so the connection is set up before
        ' any file is loaded or imported: GALLAREX's own database, which Sincronizza banche dati
        ' copies into the Enterprise tables that the searches read.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto, Nothing)
    End Sub

    ''' <summary>
    ''' The call without arguments resets the connection that Load switched.
    ''' </summary>
    Private Sub frmSuccessioniImport_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        InizializzaConnessioneDatabase()
    End Sub
End Class
