''' <summary>
''' Lets the user pick data files, checks each one through impFlus and lists it with a coloured
''' status, then imports the listed files on a background worker. The start button packs the file
''' list and the option values into an object array that DoWork unpacks by position. DoWork reports
''' each file's progress through AggiornaImportato, which moves the update onto the UI thread and
''' finds the row by its rebuilt full path. While an import runs, the editing controls are disabled
''' and importInCorso stops the form from closing until RunWorkerCompleted clears it.
''' </summary>
Public Class frmEnterpriseICIImportCNC
    ''' <summary>
    ''' Set to True just before the worker starts and back to False in RunWorkerCompleted;
    ''' FormClosing cancels every close while it is True.
    ''' </summary>
    Private importInCorso As Boolean = False
    ''' <summary>
    ''' The same instance is used on the UI thread for ControllaFile and on the worker thread for
    ''' EliminaDati and EseguiImport; the add button is disabled during an import, so the two
    ''' threads do not use it at once.
    ''' </summary>
    Private WithEvents impFlus As New ICIGestionaleImportAnciCNC
    ''' <summary>
    ''' One entry per listed file: Path is rebuilt from the folder and name columns, and IDImport
    ''' comes from the fourth column, which only rows marked as already imported fill.
    ''' </summary>
    Public Structure InformazioniFlusso
        Dim Path As String
        Dim IDImport As String
    End Structure

    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' RunWorkerCompleted re-enables the other controls but not the start button, so the
            ' first add after an import clears the previous run's rows and enables the button
            ' again.
            If Not btnAvviaImport.Enabled Then
                Me.lstFileImport.Items.Clear()
                Me.btnAvviaImport.Enabled = True
            End If
            For Each p As String In OpenFileDialog1.FileNames
                ' Files already in the list, compared by full path, are skipped, so choosing the
                ' same file twice adds one row.
                If Not ControllaSeFilePresente(p) Then
                    ' Handed to ControllaFile; for an already imported file it is written into the
                    ' fourth column, which later makes DoWork skip that file.
                    Dim idFlusso As String = String.Empty


                    ' Only the three listed results add a row; any other value leaves the file out
                    ' of the list.
                    Select Case impFlus.ControllaFile(idFlusso, p)
                        Case ICIGestionaleImportAnciCNC.StatoControllo.Ok

                            Dim it As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {System.IO.Path.GetFileName(p), _
                                                                                System.IO.Path.GetDirectoryName(p), "Non importato", ""}))
                            ' Without this the ListView draws every subitem with the item's own
                            ' style, and the per-column colour and bold font below would not show.
                            it.UseItemStyleForSubItems = False
                            it.SubItems(2).ForeColor = System.Drawing.Color.Blue
                            it.SubItems(0).Font = New Font(it.Font, FontStyle.Bold)
                            it.SubItems(1).Font = New Drawing.Font(it.Font, FontStyle.Bold)
                            it.SubItems(2).Font = New Drawing.Font(it.Font, FontStyle.Bold)
                        ' This row keeps the flow id in its fourth column, so DoWork skips it and
                        ' its status text stays orange after the run.
                        Case ICIGestionaleImportAnciCNC.StatoControllo.Importato
                            Dim it As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {System.IO.Path.GetFileName(p), _
                                                                                System.IO.Path.GetDirectoryName(p), "File già importato, impossibile importare", idFlusso}))
                            it.UseItemStyleForSubItems = False
                            it.SubItems(2).ForeColor = System.Drawing.Color.Orange
                            it.SubItems(0).Font = New Font(it.Font, FontStyle.Bold)
                            it.SubItems(1).Font = New Drawing.Font(it.Font, FontStyle.Bold)
                            it.SubItems(2).Font = New Drawing.Font(it.Font, FontStyle.Bold)
                        Case ICIGestionaleImportAnciCNC.StatoControllo.FileNonImportabile
                            Dim it As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {System.IO.Path.GetFileName(p), _
                                   System.IO.Path.GetDirectoryName(p), "File non importabile", ""}))
                            it.UseItemStyleForSubItems = False
                            it.SubItems(2).ForeColor = System.Drawing.Color.Red
                            it.SubItems(0).Font = New Font(it.Font, FontStyle.Bold)
                            it.SubItems(1).Font = New Drawing.Font(it.Font, FontStyle.Bold)
                            it.SubItems(2).Font = New Drawing.Font(it.Font, FontStyle.Bold)
                    End Select
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Linear scan with an exact, case-sensitive string compare, so "C:\Dati\a.txt" and
    ''' "c:\dati\a.txt" count as different files.
    ''' </summary>
    Public Function ControllaSeFilePresente(ByVal nome As String) As Boolean
        For Each f As ListViewItem In Me.lstFileImport.Items
            ' The full path is rebuilt with Path.Combine(folder, name), e.g. "C:\dati" and "a.txt" give
            ' "C:\dati\a.txt". The same rebuild is used when collecting files and when updating
            ' status, so all three must stay alike.
            If System.IO.Path.Combine(f.SubItems(1).Text, f.SubItems(0).Text) = nome Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        ' AndAlso keeps the confirmation prompt from appearing when nothing is selected.
        If Me.lstFileImport.SelectedItems.Count <> 0 AndAlso MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            For Each it As ListViewItem In Me.lstFileImport.SelectedItems
                Me.lstFileImport.Items.Remove(it)
            Next
        End If
    End Sub

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        If Me.lstFileImport.Items.Count = 0 Then
            MessageBox.Show("Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf chkCalcolaRenditaValoreImmobile.Checked And (txtAnnoCalcoloRendita.Text.Trim = "" Or Not Fn.isLong(txtAnnoCalcoloRendita.Text, False)) Then
            MessageBox.Show("Se si è scelto di calcolare la rendita dal valore dell'immobile è necessario impostare un anno di riferimento per cui estrarre i moltiplicatori", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoCalcoloRendita.Focus()
        ElseIf MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The flag is set before the worker starts so that a close request arriving at any
            ' moment of the import is refused.
            Me.importInCorso = True
            Me.btnAvviaImport.Enabled = False
            Me.btnAggiungi.Enabled = False
            Me.btnRimuovi.Enabled = False
            Me.btnChiudi.Enabled = False
            Me.chkSvuotaDati.Enabled = False
            Me.chkUtilizzaValoreImmobileComeRendita.Enabled = False
            Me.chkMoltiplicaPercentualePossessoPer100.Enabled = False
            Me.chkConsideraPrimoImmobileRecord4.Enabled = False
            Me.chkCalcolaRenditaValoreImmobile.Enabled = False
            Me.txtAnnoCalcoloRendita.Enabled = False
            ' Marquee shows activity only; no percentage is ever reported.
            Me.ProgressBar1.Style = ProgressBarStyle.Marquee
            Dim lFiles As New List(Of InformazioniFlusso)
            For Each it As ListViewItem In Me.lstFileImport.Items
                Dim inf As New InformazioniFlusso
                inf.Path = System.IO.Path.Combine(it.SubItems(1).Text, it.SubItems(0).Text)
                ' When the column is empty IDImport stays Nothing; in VB Nothing = "" is True, so
                ' DoWork still treats the file as not yet imported.
                If it.SubItems(3).Text <> "" Then
                    inf.IDImport = it.SubItems(3).Text
                End If
                lFiles.Add(inf)
            Next
            ' The array positions 0 to 6 must match the indexes read in DoWork; option values are
            ' read here on the UI thread so the worker never touches the controls.
            Me.bwkImport.RunWorkerAsync(New Object() {lFiles, _
                                                       Me.chkSvuotaDati.Checked, _
                                                       Me.chkUtilizzaValoreImmobileComeRendita.Checked, _
                                                       Me.chkMoltiplicaPercentualePossessoPer100.Checked, _
                                                       Me.chkConsideraPrimoImmobileRecord4.Checked, _
                                                       Me.chkCalcolaRenditaValoreImmobile.Checked, _
                                                       Me.txtAnnoCalcoloRendita.Text})
        End If
    End Sub
    ''' <summary>
    ''' Same signature as AggiornaImportato so the method can re-enter itself through Invoke.
    ''' </summary>
    Public Delegate Sub AggiornaImportatoDelegato(ByVal path As String, ByVal stato As Integer, ByVal err As String)
    Private agg As New AggiornaImportatoDelegato(AddressOf AggiornaImportato)
    ''' <summary>
    ''' Status codes: -1 running (mess replaces the default text when not blank), 0 success, 1
    ''' completed with errors, 2 failure with optional message, 3 deleting old flow; any other code
    ''' leaves the row unchanged.
    ''' </summary>
    Private Sub AggiornaImportato(ByVal path As String, ByVal stato As Integer, ByVal mess As String)
        ' Invoke is synchronous, so the worker waits until the row has been updated before going
        ' on.
        If Me.InvokeRequired Then
            Me.Invoke(agg, path, stato, mess)
        Else
            Dim it As ListViewItem = Nothing
            For Each i As ListViewItem In Me.lstFileImport.Items
                If System.IO.Path.Combine(i.SubItems(1).Text, i.SubItems(0).Text) = path Then
                    it = i
                    Exit For
                End If
            Next
            ' A path with no matching row is ignored silently; rows cannot be removed mid-import
            ' because the remove button is disabled.
            If it IsNot Nothing Then
                Select Case stato
                    Case 0
                        it.SubItems(2).Text = "Import completato con successo"
                        it.SubItems(2).ForeColor = Color.Green
                    Case 1
                        it.SubItems(2).Text = "Import completato con errori"
                        it.SubItems(2).ForeColor = Color.Yellow
                    Case 2
                        it.SubItems(2).Text = "Import non riuscito"
                        If mess.Trim <> "" Then
                            it.SubItems(2).Text &= ": " & mess
                        End If
                        it.SubItems(2).ForeColor = Color.Red
                    Case -1
                        If mess.Trim <> "" Then
                            it.SubItems(2).Text = mess
                        Else
                            it.SubItems(2).Text = "Import in corso..."
                        End If
                        it.SubItems(2).ForeColor = Color.DimGray
                    Case 3
                        it.SubItems(2).Text = "Cancellazione vecchio flusso in corso..."
                        it.SubItems(2).ForeColor = Color.DimGray
                End Select
            End If
        End If
    End Sub


    Private Sub bwkImport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        ' e.Argument is an Object, so these reads rely on late binding and implicit conversion
        ' from the array built in btnAvviaImport_Click.
        Dim files As List(Of InformazioniFlusso) = e.Argument(0)
        Dim svuotaDati As Boolean = e.Argument(1)
        Dim utilizzaValoreImmobileComeRendita As Boolean = e.Argument(2)
        Dim moltiplicaPercentualePossessoPer100 As Boolean = e.Argument(3)
        Dim consideraPrimoImmobileRecord4 As Boolean = e.Argument(4)
        Dim calcolaRenditaValoreImmobile As Boolean = e.Argument(5)
        Dim annoMoltiplicatoriPrimario As String = e.Argument(6)

        ' Runs once before any file and outside the per-file Try, so an exception here ends DoWork
        ' with no file imported and reaches RunWorkerCompleted as e.Error.
        If svuotaDati Then
            Me.impFlus.EliminaDati()
        End If
        For Each inf As InformazioniFlusso In files
            ' Each file has its own Try, so one failure marks that row with code 2 and the loop
            ' moves on to the next file.
            Try

                If inf.IDImport = "" Then
                    Me.AggiornaImportato(inf.Path, -1, "")

                    ' Removing before adding keeps exactly one subscription; RemoveHandler on an
                    ' absent handler does nothing, and without it each loop pass would add another
                    ' copy and repeat every message.
                    RemoveHandler impFlus.MessaggioImport, AddressOf Import_MessaggioImport
                    AddHandler impFlus.MessaggioImport, AddressOf Import_MessaggioImport
                    impFlus.EseguiImport(inf.Path, _
                                         utilizzaValoreImmobileComeRendita, _
                                         moltiplicaPercentualePossessoPer100, _
                                         consideraPrimoImmobileRecord4, _
                                         calcolaRenditaValoreImmobile, _
                                         annoMoltiplicatoriPrimario)

                    ' Reached only if EseguiImport returns without throwing.
                    AggiornaImportato(inf.Path, 0, "")

                End If
            Catch ex As Exception
                AggiornaImportato(inf.Path, 2, ex.Message)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Raised while EseguiImport runs, so it arrives on the worker thread; AggiornaImportato
    ''' marshals it and shows the text in grey as a running status.
    ''' </summary>
    Public Sub Import_MessaggioImport(ByVal messaggio As String, ByVal path As String)
        Me.AggiornaImportato(path, -1, messaggio)
    End Sub
    ''' <summary>
    ''' Runs on the UI thread, so controls can be touched directly; the start button is deliberately
    ''' left as it is.
    ''' </summary>
    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        Me.ProgressBar1.Style = ProgressBarStyle.Blocks
        Me.btnAggiungi.Enabled = True
        Me.btnRimuovi.Enabled = True
        Me.btnChiudi.Enabled = True
        Me.chkSvuotaDati.Enabled = True
        Me.chkUtilizzaValoreImmobileComeRendita.Enabled = True
        Me.chkMoltiplicaPercentualePossessoPer100.Enabled = True
        Me.chkConsideraPrimoImmobileRecord4.Enabled = True
        Me.chkCalcolaRenditaValoreImmobile.Enabled = True
        Me.txtAnnoCalcoloRendita.Enabled = True
        Me.importInCorso = False
        ' Per-file failures are caught in DoWork, so this only sees errors from EliminaDati or
        ' from unpacking the arguments; the completion message appears even when some rows show
        ' failure.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("Procedura di import terminata", "Import avvenuto", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Covers every close path, including the window's close box, since the close button is already
    ''' disabled during an import.
    ''' </summary>
    Private Sub frmImport_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.importInCorso Then
            e.Cancel = True
        End If
    End Sub

    Private Sub frmEnterpriseICIImportCNC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Runs when the form loads, before any button can be used.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
    End Sub


End Class
