''' <summary>
''' On load, opens the Enterprise database connection and fills grdRiepilogoFlussi with the import
''' rows returned by PermessiCostruire.OttieniRiepilogoFlussi, then shows the row count in a label
''' and sets column titles and widths. Deleting first asks for Yes/No confirmation. It then calls
''' PermessiCostruire.EliminaFlusso with the IDImport of each selected row, and finally reloads the
''' whole grid so that the list and the count reflect the deletions.
''' </summary>
Public Class frmEnterprisePermessiCostruireRiepilogoFussi
    Sub CaricaRiepilogo()
        ' The comma-separated field list fixes the column names that SettaGrigliaFlussi looks up,
        ' so the two must be renamed together.
        GrigliaRiempi(grdRiepilogoFlussi, PermessiCostruire.OttieniRiepilogoFlussi("IDImport,NomeFile,DataImport,Descrizione"))
        lblNumeroFlussiImportati.Text = grdRiepilogoFlussi.Rows.Count.ToString()

        ' Runs after the fill so that the columns it looks up by name are the ones just loaded.
        SettaGrigliaFlussi()
    End Sub

    Sub SettaGrigliaFlussi()
        grdRiepilogoFlussi.Columns("IDImport").HeaderText = "Codice flusso"
        grdRiepilogoFlussi.Columns("IDImport").Width = 100
        grdRiepilogoFlussi.Columns("NomeFile").HeaderText = "Nome file"
        grdRiepilogoFlussi.Columns("NomeFile").Width = 480
        grdRiepilogoFlussi.Columns("DataImport").HeaderText = "Importato il"
        grdRiepilogoFlussi.Columns("DataImport").Width = 100
        grdRiepilogoFlussi.Columns("Descrizione").HeaderText = "Tipo file"
        grdRiepilogoFlussi.Columns("Descrizione").Width = 150
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaFlusso.Click
        ' AndAlso short-circuits, so no dialog appears when nothing is selected.
        If grdRiepilogoFlussi.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare il flusso/i selezionato/i?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            For Each r As DataGridViewRow In grdRiepilogoFlussi.SelectedRows
                PermessiCostruire.EliminaFlusso(r.Cells("IDImport").Value.ToString())
            Next
            ' Reloads once, after all selected flows are deleted, which also refreshes the count
            ' label.
            Me.CaricaRiepilogo()
        End If
    End Sub

    Private Sub frmEnterprisePermessiCostruireRiepilogoFussi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection is set up before CaricaRiepilogo issues its first query.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
        CaricaRiepilogo()
    End Sub
End Class
