''' <summary>
''' Import of an ICI flow (the XML file of the Agenzia del Territorio): ICIImport.ControllaFile
''' refuses a file the schema can't read and one already imported, then ICIImport.EseguiImport
''' stores it under a new IDImport.
''' </summary>
Public Class frmImport

    Private Sub btnSfoglia_Click(sender As Object, e As EventArgs) Handles btnSfoglia.Click
        If dlgApriFile.ShowDialog() = DialogResult.OK Then
            txtNomeFile.Text = dlgApriFile.FileName
        End If
    End Sub

    Private Sub btnImporta_Click(sender As Object, e As EventArgs) Handles btnImporta.Click
        ' An empty path also fails File.Exists, so this check covers an unchosen file too.
        If Not IO.File.Exists(txtNomeFile.Text) Then
            MessageBox.Show("Selezionare il file del flusso da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' This is shown in the already-imported message as ControllaFile leaves it.
        Dim idImport As String = ""
        Select Case ICIImport.ControllaFile(idImport, txtNomeFile.Text)
            Case ICIImport.StatoControllo.FileNonImportabile
                MessageBox.Show("Il file selezionato non è un flusso ICI importabile", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case ICIImport.StatoControllo.Importato
                MessageBox.Show("Il flusso è già stato importato (codice flusso " & idImport & ")", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Every other status from ControllaFile starts the import.
            Case Else
                Try
                    ' There is no Finally, so the Catch restores the cursor on the error path.
                    Me.Cursor = Cursors.WaitCursor
                    ICIImport.EseguiImport(txtNomeFile.Text)
                    Me.Cursor = Cursors.Default
                    MessageBox.Show("Import del flusso completato", "Import flussi", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Clearing the path means pressing Importa again hits the File.Exists check
                    ' instead of importing the same file a second time.
                    txtNomeFile.Clear()
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MessageBox.Show("Si è verificato il seguente errore:" & vbCrLf & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
        End Select
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

End Class
