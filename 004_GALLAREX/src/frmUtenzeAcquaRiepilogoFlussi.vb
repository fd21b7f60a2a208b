''' <summary>
''' Lists the imported water-utility supply flows and lets the user delete one. On load the form
''' opens the database connection in automatic mode and calls CaricaRiepilogo. CaricaRiepilogo fills
''' the grid from UtenzeAcquaImportTracciatoMinisteriale.OttieniRiepilogoFlussi, shows the row count
''' and then sets column headers and widths. Deleting a flow asks for confirmation, removes it by
''' its IDImport and reloads the whole summary.
''' </summary>
Public Class frmUtenzeAcquaRiepilogoFlussi

    Sub CaricaRiepilogo()
        Fn.GrigliaRiempi(grdRiepilogoFlussi, UtenzeAcquaImportTracciatoMinisteriale.OttieniRiepilogoFlussi())
        lblNumeroFlussiImportati.Text = grdRiepilogoFlussi.Rows.Count.ToString()
        SettaGrigliaFlussi()
    End Sub

    Sub SettaGrigliaFlussi()
        ' These names must match the fields returned by OttieniRiepilogoFlussi, otherwise the
        ' column lookup fails.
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

    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEliminaFlusso.Click
        ' With no row selected the button does nothing and, thanks to AndAlso, no question is
        ' shown.
        If grdRiepilogoFlussi.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare il flusso selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            UtenzeAcquaImportTracciatoMinisteriale.EliminaFlusso(grdRiepilogoFlussi.SelectedRows(0).Cells("IDImport").Value.ToString)
            ' Reloading refreshes both the grid and the flow count after the deletion.
            CaricaRiepilogo()
        End If
    End Sub

    Private Sub frmUtenzeElettricheRiepilogoFlussi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        CaricaRiepilogo()
    End Sub
End Class
