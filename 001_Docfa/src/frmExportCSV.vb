''' <summary>
''' Writes the grid assigned to DatiExport to a semicolon-separated UTF-8 file, at a path picked
''' with the save dialog or typed in. The export button checks the path, calls Esporta and reports
''' any error in a message box. DatiExport must be set before exporting.
''' </summary>
Public Class frmExportCSV

    ''' <summary>The grid whose visible columns and rows are written to the file.</summary>
    Public Property DatiExport As DataGridView

    Private Sub btnSalvaNome_Click(sender As Object, e As EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog(Me) = DialogResult.OK Then txtNomeFile.Text = dlgSalvaFile.FileName
    End Sub

    Private Sub btnEsporta_Click(sender As Object, e As EventArgs) Handles btnEsporta.Click
        If txtNomeFile.Text = "" Then
            MessageBox.Show("Selezionare il percorso ed un nome per il file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            Esporta(txtNomeFile.Text)
            MessageBox.Show("Esportazione completata: " & DatiExport.Rows.Count & " righe", "Esporta CSV", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' One line of headers, then one line per row; fields separated by ";", a field holding ";",
    ''' quotes or line breaks is quoted.
    ''' </summary>
    Public Sub Esporta(nomeFile As String)
        ' Columns follow the on-screen order (DisplayIndex), not their index, so the file matches
        ' what the user sees.
        Dim colonne = DatiExport.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
        Using sw As New IO.StreamWriter(nomeFile, False, System.Text.Encoding.UTF8)
            sw.WriteLine(String.Join(";", colonne.Select(Function(c) Campo(c.HeaderText))))
            For Each r As DataGridViewRow In DatiExport.Rows
                If r.IsNewRow Then Continue For
                ' Cells are taken by the column's Index, keeping each value under its header; a
                ' Nothing formatted value gives an empty field.
                sw.WriteLine(String.Join(";", colonne.Select(Function(c) Campo(If(r.Cells(c.Index).FormattedValue, "").ToString()))))
            Next
        End Using
    End Sub

    Private Shared Function Campo(valore As String) As String
        If valore.IndexOfAny({";"c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then Return valore
        ' Embedded quotes are doubled, so 5"x becomes "5""x".
        Return """" & valore.Replace("""", """""") & """"
    End Function

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

End Class
