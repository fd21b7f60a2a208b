Imports System.IO

''' <summary>
''' Import of a roll supply: an L290 file (fixed width, 290 characters a record) or a Postel sheet
''' through RuoloImport, or the single Excel sheet of the TARSU management software through
''' RuoloImportGestionaleFileUnicoExcel. The import runs in the background; its progress messages
''' are shown under the buttons.
''' </summary>
Public Class frmImport

    Private Enum TipoFile
        L290
        Postel
        GestionaleTarsu
    End Enum

    Private Function TipoScelto() As TipoFile
        If rdoPostel.Checked Then Return TipoFile.Postel
        If rdoGestionale.Checked Then Return TipoFile.GestionaleTarsu
        Return TipoFile.L290
    End Function

    Private Sub TipoFile_CheckedChanged(sender As Object, e As EventArgs) Handles rdoL290.CheckedChanged, rdoPostel.CheckedChanged, rdoGestionale.CheckedChanged
        ' Prefix and suffix around the tax code are asked only for Postel sheets.
        grpPostel.Enabled = rdoPostel.Checked
    End Sub

    Private Sub btnSfoglia_Click(sender As Object, e As EventArgs) Handles btnSfoglia.Click
        dlgFile.Filter = If(TipoScelto() = TipoFile.L290, "Tutti i file|*.*", "Fogli Excel|*.xls;*.xlsx|Tutti i file|*.*")
        If dlgFile.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = dlgFile.FileName
    End Sub

    Private Sub btnImporta_Click(sender As Object, e As EventArgs) Handles btnImporta.Click
        If Not File.Exists(txtFile.Text) Then
            MessageBox.Show("Selezionare il file da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        pnlParametri.Enabled = False
        btnImporta.Enabled = False
        lblMessaggio.Text = "Controllo del file in corso..."
        bckImport.RunWorkerAsync(New Object() {TipoScelto(), txtFile.Text, txtPrefisso.Text, txtSuffisso.Text})
    End Sub

    ''' <summary>Runs the import and returns the text to show at the end; failures propagate to e.Error.</summary>
    Private Sub bckImport_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckImport.DoWork
        Dim argomenti = CType(e.Argument, Object())
        Dim pathFile = CStr(argomenti(1))
        Dim idImport As String = ""
        Select Case CType(argomenti(0), TipoFile)
            Case TipoFile.L290, TipoFile.Postel
                Dim import As New RuoloImport
                AddHandler import.MessaggioImport, AddressOf MostraMessaggio
                Select Case import.ControllaFile(idImport, pathFile)
                    Case RuoloImport.StatoControllo.Importato
                        e.Result = "Il file risulta già importato (flusso " & idImport & ")."
                        Return
                    Case RuoloImport.StatoControllo.FileNonImportabile
                        e.Result = "Il file non è un flusso importabile."
                        Return
                End Select
                If CType(argomenti(0), TipoFile) = TipoFile.L290 Then
                    import.EseguiImport(pathFile)
                Else
                    import.EseguiImportPostel(pathFile, CStr(argomenti(2)), CStr(argomenti(3)))
                End If
                e.Result = "Importazione completata."
            Case TipoFile.GestionaleTarsu
                Dim import As New RuoloImportGestionaleFileUnicoExcel
                AddHandler import.MessaggioImport, AddressOf MostraMessaggio
                If import.ControllaFile(idImport, pathFile) <> RuoloImportGestionaleFileUnicoExcel.StatoControllo.Ok Then
                    e.Result = "Il file non è un flusso importabile."
                    Return
                End If
                ' Rows that cannot be imported are listed in a log next to the sheet.
                Dim fileLog = Path.Combine(Path.GetDirectoryName(pathFile), Path.GetFileNameWithoutExtension(pathFile) & "_errori.log")
                import.EseguiImport(pathFile, fileLog)
                e.Result = "Importazione completata." & vbCrLf & "Le righe non importate sono elencate nel file " & fileLog
        End Select
        ' The new taxpayers are not crossed with Leggi Tarsu yet: the next search crosses them again.
        RuoloEsplora.CancellaSincronizzazione()
    End Sub

    Private Sub MostraMessaggio(messaggio As String, pathFile As String)
        Me.BeginInvoke(Sub() lblMessaggio.Text = Path.GetFileName(pathFile) & ": " & messaggio)
    End Sub

    Private Sub bckImport_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckImport.RunWorkerCompleted
        pnlParametri.Enabled = True
        btnImporta.Enabled = True
        If e.Error IsNot Nothing Then
            lblMessaggio.Text = "Importazione non riuscita"
            MessageBox.Show("Importazione non riuscita:" & vbCrLf & e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            lblMessaggio.Text = CStr(e.Result)
            MessageBox.Show(CStr(e.Result), "Import flussi", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub frmImport_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' An import in progress cannot be left half done.
        If bckImport.IsBusy Then
            MessageBox.Show("Attendere la fine dell'importazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Cancel = True
        End If
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

End Class
