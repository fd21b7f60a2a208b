''' <summary>
''' On load, opens the Enterprise database connection and lists import flows from
''' RiscossioneStato.RicercaRiepilogoFlussi, newest first, with the row count shown in a label. The
''' grid columns are then given titles and widths. After a Yes/No confirmation, the delete button
''' passes an IDImportRiscossione value taken from the selection to RiscossioneStato.EliminaFlusso
''' and reloads the grid.
''' </summary>
Public Class frmEnterpriseRiscossioneRiepilogoFlussiStatoRiscossione
    Private Sub frmEnterpriseRiscossioneRiepilogoFlussi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
        CaricaRiepilogo()
    End Sub

    Sub CaricaRiepilogo()
        ' Data is formatted through DB.fDateR and aliased DataCaricamento, the name
        ' SettaGrigliaFlussi expects. The sort "Data DESC" refers to the underlying column, so the
        ' newest loads come first.
        GrigliaRiempi(grdRiepilogoFlussi, RiscossioneStato.RicercaRiepilogoFlussi("IDImportRiscossione,NomeFile," + DB.fDateR("Data") + " DataCaricamento,NumeroRigheFile", "Data DESC"))
        ' The count is read from the grid after filling, so it matches the rows actually shown.
        lblNumeroFlussiImportati.Text = grdRiepilogoFlussi.Rows.Count.ToString()

        ' Called after the fill because it indexes columns by the names the query produced.
        SettaGrigliaFlussi()
    End Sub

    Sub SettaGrigliaFlussi()
        grdRiepilogoFlussi.Columns("IDImportRiscossione").Width = 100
        grdRiepilogoFlussi.Columns("IDImportRiscossione").HeaderText = "Codice Flusso"
        grdRiepilogoFlussi.Columns("NomeFile").Width = 250
        grdRiepilogoFlussi.Columns("NomeFile").HeaderText = "Nome file"
        grdRiepilogoFlussi.Columns("DataCaricamento").Width = 230
        grdRiepilogoFlussi.Columns("DataCaricamento").HeaderText = "Data Caricamento"
        grdRiepilogoFlussi.Columns("NumeroRigheFile").Width = 250
        grdRiepilogoFlussi.Columns("NumeroRigheFile").HeaderText = "N°Righe file"
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaFlusso.Click

        ' AndAlso skips the confirmation entirely when no row is selected.
        If grdRiepilogoFlussi.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare il flusso/i selezionato/i?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            For Each r As DataGridViewRow In grdRiepilogoFlussi.SelectedRows
                RiscossioneStato.EliminaFlusso(grdRiepilogoFlussi.SelectedRows(0).Cells("IDImportRiscossione").Value.ToString())
                Me.CaricaRiepilogo()
            Next
        End If

    End Sub
End Class
