' The user picks a target path with the save dialog, then btnAvviaExport_Click checks that there
' are rows and a path before EsportaTerreni writes the file and the form closes. EsportaTerreni
' writes the header from the column names, then one line per row from ItemArray in column order,
' all passed through FormattaValoreCsv. The caller must set DatiExport before the export button is
' pressed.
Imports System.Text

''' <summary>
''' Writes the land parcels found in the explorer (DatiExport, the grid's table) to a CSV file:
''' UTF-8, ";" separated, a header line with the column names, every value quoted as in the
''' declarations export.
''' </summary>
Public Class frmExportCSVTerreni

    Public Property DatiExport As DataTable

    Private Sub btnSalvaNome_Click(sender As Object, e As EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog() = DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnAvviaExport_Click(sender As Object, e As EventArgs) Handles btnAvviaExport.Click
        ' A missing table and an empty one both stop here, so no file is created.
        If DatiExport Is Nothing OrElse DatiExport.Rows.Count = 0 Then
            MessageBox.Show("Nessun terreno da esportare: eseguire prima una ricerca", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' A path of only spaces counts as empty.
        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il file da creare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            EsportaTerreni(txtNomeFile.Text)
            MessageBox.Show("Esportazione completata: " & DatiExport.Rows.Count & " terreni", "Esporta CSV", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.Close()
        Catch ex As Exception
            ' The form stays open on an error, so another path can be chosen.
            MessageBox.Show("Si è verificato il seguente errore:" & vbCrLf & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Friend Sub EsportaTerreni(nomeFile As String)
        ' False overwrites an existing file, and UTF8Encoding(True) writes a byte order mark at
        ' the start.
        Using wr As New IO.StreamWriter(nomeFile, False, New UTF8Encoding(True))
            wr.WriteLine(String.Join(";", DatiExport.Columns.Cast(Of DataColumn).Select(Function(c) FormattaValoreCsv(c.ColumnName))))
            For Each riga As DataRow In DatiExport.Rows
                ' Convert.ToString turns a DBNull cell into "", so an empty cell becomes "".
                wr.WriteLine(String.Join(";", riga.ItemArray.Select(Function(v) FormattaValoreCsv(Convert.ToString(v)))))
            Next
        End Using
    End Sub

    Private Shared Function FormattaValoreCsv(valore As String) As String
        ' Quotes inside the value are doubled, so a"b is written as "a""b".
        Return """" & valore.Replace("""", """""") & """"
    End Function

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

End Class
