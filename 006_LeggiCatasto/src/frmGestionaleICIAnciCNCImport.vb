''' <summary>
''' Lets the user pick files, check each one with ICIGestionaleAnciCNC, and import the accepted ones
''' on a BackgroundWorker while the list view shows the status of each file. The list view is the
''' shared state: each row holds the file name, the folder, the status text and a fourth column, and
''' rows are matched to paths by joining the folder and the name again. btnAvviaImport_Click packs
''' the rows and six checkbox flags into one argument array that bwkImport_DoWork unpacks by
''' position, so both must keep the same order. The worker reports progress through
''' AggiornaImportato, which moves the update onto the UI thread, and RunWorkerCompleted unlocks the
''' controls that the start handler locked.
''' </summary>
Public Class frmGestionaleICIAnciCNCImport

    ''' <summary>
    ''' True from the moment an import starts until RunWorkerCompleted runs; FormClosing reads it to
    ''' refuse closing in between.
    ''' </summary>
    Private importInCorso As Boolean = False

    ''' <summary>
    ''' One file to import: its full path, and the text of the row's fourth column, which stays
    ''' Nothing when that column is empty.
    ''' </summary>
    Public Structure InformazioniFlusso
        Dim Path As String
        Dim IDImport As String
    End Structure

    ''' <summary>
    ''' Declared WithEvents so its MessaggioImport event can be handled; this one instance serves
    ''' both the file checks on the UI thread and the import on the worker thread.
    ''' </summary>
    Private WithEvents impFlus As New ICIGestionaleAnciCNC
    Public Delegate Sub AggiornaImportatoDelegato(ByVal path As String, ByVal stato As Integer, ByVal err As String)
    ''' <summary>
    ''' Built once so that Invoke can call AggiornaImportato again on the UI thread with the same
    ''' arguments.
    ''' </summary>
    Private agg As New AggiornaImportatoDelegato(AddressOf AggiornaImportato)


    Private Sub btnAggiungi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi.Click
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The start button stays disabled after a run finishes, so the first add after an
            ' import clears the old rows before listing the new ones.
            If Not Me.btnAvviaImport.Enabled Then
                Me.lstFileImport.Items.Clear()
                Me.btnAvviaImport.Enabled = True
            End If
            For Each s As String In OpenFileDialog1.FileNames
                ' A file already in the list is skipped without any message.
                If Not ControllaSeFilePresente(s) Then
                    Dim messaggio As String = String.Empty
                    Dim stato As ICIGestionaleAnciCNC.StatoControllo
                    stato = impFlus.ControllaFile(messaggio, s)
                    ' Accepted files get an empty fourth column, which makes them importable,
                    ' while the two rejected cases fill it so the worker skips them. A status
                    ' outside these three cases adds no row.
                    Select Case stato
                        Case ICIGestionaleAnciCNC.StatoControllo.Ok
                            ' For C:\dati\a.txt the row reads a.txt, C:\dati, Non importato and an
                            ' empty fourth column.
                            Dim itm1 As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {System.IO.Path.GetFileName(s), System.IO.Path.GetDirectoryName(s), "Non importato", ""}))
                            itm1.UseItemStyleForSubItems = False
                            itm1.SubItems(2).ForeColor = Color.Blue
                            itm1.SubItems(0).Font = New Font(itm1.Font, FontStyle.Bold)
                            itm1.SubItems(1).Font = New Font(itm1.Font, FontStyle.Bold)
                            itm1.SubItems(2).Font = New Font(itm1.Font, FontStyle.Bold)

                        Case ICIGestionaleAnciCNC.StatoControllo.Importato
                            Dim itm1 As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {System.IO.Path.GetFileName(s), System.IO.Path.GetDirectoryName(s), "File già importato, impossibile importare", messaggio}))
                            itm1.UseItemStyleForSubItems = False
                            itm1.SubItems(2).ForeColor = Color.Orange
                            itm1.SubItems(0).Font = New Font(itm1.Font, FontStyle.Bold)
                            itm1.SubItems(1).Font = New Font(itm1.Font, FontStyle.Bold)
                            itm1.SubItems(2).Font = New Font(itm1.Font, FontStyle.Bold)

                        Case ICIGestionaleAnciCNC.StatoControllo.FileNonImportabile
                            Dim itm1 As ListViewItem = Me.lstFileImport.Items.Add(New ListViewItem(New String() {System.IO.Path.GetFileName(s), System.IO.Path.GetDirectoryName(s), "File non importabile", "-"}))
                            itm1.UseItemStyleForSubItems = False
                            itm1.SubItems(2).ForeColor = Color.Red
                            itm1.SubItems(0).Font = New Font(itm1.Font, FontStyle.Bold)
                            itm1.SubItems(1).Font = New Font(itm1.Font, FontStyle.Bold)
                            itm1.SubItems(2).Font = New Font(itm1.Font, FontStyle.Bold)
                    End Select
                End If
            Next
        End If
    End Sub

    Public Function ControllaSeFilePresente(ByVal nome As String) As Boolean
        For Each itm1 As ListViewItem In Me.lstFileImport.Items
            ' Builds the full path again from folder and name, so C:\dati plus a.txt gives
            ' C:\dati\a.txt, and compares it with the path from the dialog.
            If System.IO.Path.Combine(itm1.SubItems(1).Text, itm1.SubItems(0).Text) = nome Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub btnRimuovi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRimuovi.Click
        If Not Me.lstFileImport.SelectedItems.Count = 0 Then
            If MessageBox.Show("Rimuovere gli elementi selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                For Each itm As ListViewItem In Me.lstFileImport.SelectedItems
                    Me.lstFileImport.Items.Remove(itm)
                Next

            End If
        End If
    End Sub

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        If Me.lstFileImport.Items.Count = 0 Then
            MessageBox.Show("Aggiungere alla lista almeno un file di cui eseguire l'import", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If MessageBox.Show("Avviare l'import dei dati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' Every control that could change the list or the options is locked here and unlocked
            ' in RunWorkerCompleted, except btnAvviaImport, which stays locked.
            importInCorso = True
            Me.btnAvviaImport.Enabled = False
            Me.btnAggiungi.Enabled = False
            Me.btnRimuovi.Enabled = False
            Me.btnChiudi.Enabled = False

            chkSvuotaDati.Enabled = False
            chkUtilizzaValoreImmobileComeRendita.Enabled = False
            chkGeneraProtocollo.Enabled = False
            chkMoltiplicaPercentualePossessoPer100.Enabled = False
            chkConsideraPrimoImmobileRecord4.Enabled = False
            chkCalcolaRenditaValoreImmobile.Enabled = False

            ' Marquee style, because the worker reports no count to measure progress against.
            Me.ProgressBar1.Style = ProgressBarStyle.Marquee


            Dim listImport As New List(Of InformazioniFlusso)
            For Each itm As ListViewItem In Me.lstFileImport.Items
                Dim info As New InformazioniFlusso With {.Path = System.IO.Path.Combine(itm.SubItems(1).Text, itm.SubItems(0).Text)}

                ' Only non-empty text is copied, so a row with an empty fourth column leaves
                ' IDImport as Nothing, which the worker's VB = comparison treats as equal to "".
                If Not itm.SubItems(3).Text = "" Then
                    info.IDImport = itm.SubItems(3).Text
                End If
                listImport.Add(info)
            Next
            ' Argument order is the list first, then the six flags in the order that DoWork reads
            ' them at indexes 1 to 6.
            Me.bwkImport.RunWorkerAsync(New Object() {listImport, chkSvuotaDati.Checked, chkUtilizzaValoreImmobileComeRendita.Checked, chkGeneraProtocollo.Checked, chkMoltiplicaPercentualePossessoPer100.Checked, chkConsideraPrimoImmobileRecord4.Checked, chkCalcolaRenditaValoreImmobile.Checked})
        End If

    End Sub

    ''' <summary>
    ''' Can be called from the worker thread; Invoke runs it again on the UI thread and blocks the
    ''' worker until the row is updated.
    ''' </summary>
    Private Sub AggiornaImportato(ByVal path As String, ByVal stato As Integer, ByVal mess As String)
        If Me.InvokeRequired Then
            Me.Invoke(agg, New Object() {path, stato, mess})
        Else

            Dim itmPres As ListViewItem = Nothing
            ' Takes the first row whose joined path equals path; if no row matches, nothing
            ' changes.
            For Each itm As ListViewItem In Me.lstFileImport.Items
                If System.IO.Path.Combine(itm.SubItems(1).Text, itm.SubItems(0).Text) = path Then
                    itmPres = itm
                    Exit For
                End If
            Next
            If Not itmPres Is Nothing Then
                ' Codes are -1 in progress (showing the import's own message when one is given), 0
                ' success, 1 completed with errors, 2 failure with an optional message, and 3
                ' deleting an old flow; any other value leaves the row as it is.
                Select Case stato
                    Case -1
                        If Not mess.Trim = "" Then
                            itmPres.SubItems(2).Text = mess
                        Else
                            itmPres.SubItems(2).Text = "Import in corso..."
                        End If
                        itmPres.SubItems(2).ForeColor = Color.DimGray
                    Case 0
                        itmPres.SubItems(2).Text = "Import completato con successo"
                        itmPres.SubItems(2).ForeColor = Color.Green
                    Case 1
                        itmPres.SubItems(2).Text = "Import completato con errori"
                        itmPres.SubItems(2).ForeColor = Color.Yellow
                    Case 2
                        itmPres.SubItems(2).Text = "Import non riuscito"
                        If Not mess.Trim = "" Then
                            itmPres.SubItems(2).Text &= ": " & mess
                        End If
                        itmPres.SubItems(2).ForeColor = Color.Red
                    Case 3
                        itmPres.SubItems(2).Text = "Cancellazione vecchio flusso in corso..."
                        itmPres.SubItems(2).ForeColor = Color.DimGray
                End Select
            End If
        End If
    End Sub

    Private Sub bwkImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwkImport.DoWork
        Dim infos As List(Of InformazioniFlusso) = CType(e.Argument(0), List(Of InformazioniFlusso))
        Dim svuotaDati As Boolean = CType(e.Argument(1), Boolean)
        Dim utilizzaValoreImmobileComeRendita As Boolean = CType(e.Argument(2), Boolean)
        Dim generaProtocollo As Boolean = CType(e.Argument(3), Boolean)
        Dim moltiplicaPercentualeDiPossessoPer100 As Boolean = CType(e.Argument(4), Boolean)
        Dim consideraSoloPrimoImmobileDiUnParticellaSenzaPossesso As Boolean = CType(e.Argument(5), Boolean)
        Dim calcolaRenditaDaValoreImmobile As Boolean = CType(e.Argument(6), Boolean)

        ' Runs once before any file and outside the per-file Try, so an exception here ends the
        ' whole job and reaches RunWorkerCompleted as e.Error.
        If svuotaDati Then
            impFlus.EliminaDati()
        End If

        For Each info As InformazioniFlusso In infos
            ' The Try wraps each file separately, so a failed import marks only that row with code
            ' 2 and the loop moves on to the next file.
            Try
                ' Rows whose hidden IDImport column holds text are skipped. The already-imported
                ' rows get the check message there, the non-importable ones "-", so neither is
                ' imported.
                If info.IDImport = "" Then
                    ' Sets the row to "Import in corso..." before work starts.
                    AggiornaImportato(info.Path, -1, "")
                    ' Removing the handler before adding it keeps exactly one subscription,
                    ' instead of one more for each imported file, so each message updates the row
                    ' once.
                    RemoveHandler impFlus.MessaggioImport, AddressOf Import_MessaggioImport
                    AddHandler impFlus.MessaggioImport, AddressOf Import_MessaggioImport
                    impFlus.EseguiImport(info.Path, utilizzaValoreImmobileComeRendita, generaProtocollo, moltiplicaPercentualeDiPossessoPer100, consideraSoloPrimoImmobileDiUnParticellaSenzaPossesso, calcolaRenditaDaValoreImmobile)
                    ' Reached only when EseguiImport returns without throwing.
                    AggiornaImportato(info.Path, 0, "")
                End If
            Catch ex As Exception
                AggiornaImportato(info.Path, 2, ex.Message)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Handles impFlus messages during EseguiImport, which can arrive on the worker thread, so it
    ''' relies on AggiornaImportato to reach the UI thread.
    ''' </summary>
    Public Sub Import_MessaggioImport(ByVal messaggio As String, ByVal path As String)
        Me.AggiornaImportato(path, -1, messaggio)
    End Sub

    Private Sub bwkImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwkImport.RunWorkerCompleted
        Me.ProgressBar1.Style = ProgressBarStyle.Blocks
        Me.btnAggiungi.Enabled = True
        Me.btnRimuovi.Enabled = True
        Me.btnChiudi.Enabled = True
        chkSvuotaDati.Enabled = True
        chkUtilizzaValoreImmobileComeRendita.Enabled = True
        chkGeneraProtocollo.Enabled = True
        chkMoltiplicaPercentualePossessoPer100.Enabled = True
        chkConsideraPrimoImmobileRecord4.Enabled = True
        chkCalcolaRenditaValoreImmobile.Enabled = True
        importInCorso = False
        ' e.Error is set only by an exception that escapes DoWork, such as one from EliminaDati;
        ' failures of single files are already shown in their rows.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show("Procedura di import terminata", "Import avvenuto", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub frmImport_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancels any close while an import runs, including closes that do not come from
        ' btnChiudi.
        If importInCorso Then
            e.Cancel = True
        End If
    End Sub

End Class
