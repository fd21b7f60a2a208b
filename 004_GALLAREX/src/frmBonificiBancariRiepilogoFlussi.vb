''' <summary>
''' Lists the imported flows in a grid and lets the user delete selected ones. Loading the form
''' switches the shared connection to the Prodotto database and fills the grid. Closing it restores
''' the default connection. Each fill sets the count label from the grid's rows, then renames and
''' sizes the columns. Deletion removes each selected flow by its IDImport and reloads the summary.
''' </summary>
Public Class frmBonificiBancariRiepilogoFlussi

    Public Sub CaricaRiepilogo()
        Fn.GrigliaRiempi(grdRiepilogoFlussi, BonificiBancari.OttieniRiepilogoFlussi())
        ' The count is taken from the rows just loaded, so after a deletion it shows the reduced
        ' total.
        lblNumeroFlussiImportati.Text = grdRiepilogoFlussi.Rows.Count.ToString()
        SettaGrigliaFlussi()
    End Sub

    ''' <summary>
    ''' Columns are looked up by name, so this only works once the grid holds data with these
    ''' columns, which is why CaricaRiepilogo calls it after filling.
    ''' </summary>
    Public Sub SettaGrigliaFlussi()
        grdRiepilogoFlussi.Columns("IDImport").Width = 100
        grdRiepilogoFlussi.Columns("IDImport").HeaderText = "Codice Flusso"

        grdRiepilogoFlussi.Columns("IdentificativoFornitura").Width = 250
        grdRiepilogoFlussi.Columns("IdentificativoFornitura").HeaderText = "Identificativo fornitura"

        grdRiepilogoFlussi.Columns("ProgressivoFornitura").Width = 130
        grdRiepilogoFlussi.Columns("ProgressivoFornitura").HeaderText = "Progressivo fornitura"

        grdRiepilogoFlussi.Columns("DataFornitura").Width = 150
        grdRiepilogoFlussi.Columns("DataFornitura").HeaderText = "Data fornitura"

        grdRiepilogoFlussi.Columns("TotaleRecord").Width = 200
        grdRiepilogoFlussi.Columns("TotaleRecord").HeaderText = "Record totali"
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaFlusso.Click
        ' With AndAlso, the confirmation dialog appears only when at least one row is selected.
        If grdRiepilogoFlussi.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare il flusso/i selezionato/i?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            For Each riga As DataGridViewRow In grdRiepilogoFlussi.SelectedRows
                BonificiBancari.EliminaFlusso(riga.Cells("IDImport").Value.ToString())
            Next
            ' One reload after all deletions rebuilds both the grid and the count.
            CaricaRiepilogo()
        End If
    End Sub

    Private Sub frmUtenzeElettricheRiepilogoFlussi_Load(ByVal sender As Object, _
                                                        ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection must be set before CaricaRiepilogo reads the data: GALLAREX's own database,
        ' where the import writes them.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto, Nothing)

        CaricaRiepilogo()
    End Sub

    Private Sub frmBonificiBancariRiepilogoFlussi_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        Dichiarazioni.InizializzaConnessioneDatabase()
    End Sub

End Class
