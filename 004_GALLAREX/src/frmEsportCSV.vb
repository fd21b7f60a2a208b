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
        If DatiExport Is Nothing Then
            MessageBox.Show("Non sono presenti dati da esportare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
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
                Dim tabella As DataTable = TabellaDaEsportare()
                sw.WriteLine(String.Join(";", tabella.Columns.Cast(Of DataColumn).Select(Function(c) Fn.FormattaValoreCsv(c.ColumnName))))
                For Each r As DataRow In tabella.Rows
                    sw.WriteLine(String.Join(";", r.ItemArray.Select(Function(v) Fn.FormattaValoreCsv(Convert.ToString(v)))))
                    righe += 1
                Next
            End If
        End Using
        Return righe
    End Function

    ''' <summary>
    ''' The rows to write when DatiExport is a DataTable or a DataView: the table itself. The
    ''' exports whose callers pass only the keys of the rows found build the full rows here.
    ''' </summary>
    Protected Overridable Function TabellaDaEsportare() As DataTable
        Return If(TryCast(DatiExport, DataTable), CType(DatiExport, DataView).ToTable())
    End Function

    ''' <summary>
    ''' Copies the columns of sorgente into destinazione (a row of risultato), each named
    ''' prefisso + its name; a column risultato lacks is added as text.
    ''' </summary>
    Protected Shared Sub CopiaColonne(risultato As DataTable, destinazione As DataRow, sorgente As DataRow, prefisso As String)
        If sorgente Is Nothing Then Return
        For Each c As DataColumn In sorgente.Table.Columns
            Dim nome As String = prefisso & c.ColumnName
            If Not risultato.Columns.Contains(nome) Then risultato.Columns.Add(nome, GetType(String))
            destinazione(nome) = Convert.ToString(sorgente(c))
        Next
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub
End Class
