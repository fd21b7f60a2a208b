''' <summary>
''' Lists the imported flows in a grid and lets the user delete one. On load the form switches to
''' the product database and then fills the grid; on close it restores the default connection. Each
''' fill also updates the count label and re-applies the column setup, so the layout survives a
''' reload after a deletion.
''' </summary>
Public Class frmSuccessioniRiepilogoFlussi

    Public Sub CaricaRiepilogo()
        Fn.GrigliaRiempi(grdRiepilogoFlussi, Successioni.OttieniRiepilogoFlussi)
        lblNumeroFlussiImportati.Text = grdRiepilogoFlussi.Rows.Count.ToString
        ' Columns are looked up by name, and those names only exist once the grid has been filled,
        ' so this call must follow the fill.
        SettaGrigliaFlussi()
    End Sub

    Sub SettaGrigliaFlussi()
        With grdRiepilogoFlussi
            .Columns("IDSuccessione").HeaderText = "Codice flusso"
            .Columns("IDSuccessione").Width = 110

            .Columns("DicituraRecordTotali").Visible = False

            .Columns("Intestazione").HeaderText = "Intestazione"
            .Columns("Intestazione").Width = 420

            .Columns("DataFile").HeaderText = "Data file"
            .Columns("DataFile").Width = 150

            .Columns("TotaleRecord").HeaderText = "Numero record"
            .Columns("TotaleRecord").Width = 150

        End With

    End Sub

    Private Sub btnChiudi_Click(sender As System.Object, e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(sender As System.Object, e As System.EventArgs) Handles btnEliminaFlusso.Click
        ' Because AndAlso short-circuits, no confirmation is shown when no row is selected.
        If grdRiepilogoFlussi.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare il flusso selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' Only the first selected row is deleted, even when several are selected.
            Successioni.EliminaFlusso(grdRiepilogoFlussi.SelectedRows(0).Cells("IDSuccessione").Value.ToString)
            CaricaRiepilogo()
        End If
    End Sub

    Private Sub frmUtenzeElettricheRiepilogoFlussi_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Must precede CaricaRiepilogo, which reads GALLAREX's own database, where the import
        ' writes the flows.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto, Nothing)

        CaricaRiepilogo()
    End Sub

    Private Sub frmSuccessioniRiepilogoFlussi_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        InizializzaConnessioneDatabase()
    End Sub

End Class
