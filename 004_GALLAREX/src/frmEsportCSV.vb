''' <summary>
''' Exports a search result to a semicolon-separated file: DatiExport is the grid (its visible
''' columns, in display order) or the DataTable (all its columns) that the caller passes.
''' </summary>
Public Class frmEsportCSV

    Public Property DatiExport As Object

    Private Sub btnSfoglia_Click(sender As Object, e As EventArgs) Handles btnSfoglia.Click
        If dlgSalvaFile.ShowDialog = DialogResult.OK Then txtNomeFile.Text = dlgSalvaFile.FileName
    End Sub

    Private Sub btnEsporta_Click(sender As Object, e As EventArgs) Handles btnEsporta.Click
        If txtNomeFile.Text = "" Then
            MessageBox.Show("Selezionare il percorso ed un nome per il file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim righe As Integer = EsportaDati(txtNomeFile.Text)
        MessageBox.Show("Esportazione completata: " & righe & " righe", "Processo terminato", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Writes the header and the rows to the file; returns the number of rows written.</summary>
    Friend Function EsportaDati(nomeFile As String) As Integer
        Dim righe As Integer = 0
        Using sw As New IO.StreamWriter(nomeFile, False, System.Text.Encoding.UTF8)
            Dim griglia = TryCast(DatiExport, DataGridView)
            If griglia IsNot Nothing Then
                Dim colonne = griglia.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
                sw.WriteLine(String.Join(";", colonne.Select(Function(c) Fn.FormattaValoreCsv(c.HeaderText))))
                For Each r As DataGridViewRow In griglia.Rows
                    If r.IsNewRow Then Continue For
                    sw.WriteLine(String.Join(";", colonne.Select(Function(c) Fn.FormattaValoreCsv(Convert.ToString(r.Cells(c.Index).Value)))))
                    righe += 1
                Next
            Else
                Dim tabella As DataTable = If(TryCast(DatiExport, DataTable), CType(DatiExport, DataView).ToTable())
                sw.WriteLine(String.Join(";", tabella.Columns.Cast(Of DataColumn).Select(Function(c) Fn.FormattaValoreCsv(c.ColumnName))))
                For Each r As DataRow In tabella.Rows
                    sw.WriteLine(String.Join(";", r.ItemArray.Select(Function(v) Fn.FormattaValoreCsv(Convert.ToString(v)))))
                    righe += 1
                Next
            End If
        End Using
        Return righe
    End Function

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub
End Class
