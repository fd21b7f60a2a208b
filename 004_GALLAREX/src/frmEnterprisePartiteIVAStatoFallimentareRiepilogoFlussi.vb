''' <summary>
''' Lists the imported flows in a grid with their count, and lets the user delete one. On load the
''' Enterprise database connection is opened, then the summary is loaded. After a confirmed deletion
''' the grid and count are reloaded, so they match the stored flows.
''' </summary>
Public Class frmEnterprisePartiteIVAStatoFallimentareRiepilogoFlussi

    Sub CaricaRiepilogo()

        Fn.GrigliaRiempi(grdRiepilogoFlussi, PartiteIVAStatoFallimentare.OttieniRiepilogoFlussi())

        lblNumeroFlussiImportati.Text = grdRiepilogoFlussi.Rows.Count.ToString

        ' Columns are looked up by name here, so this runs after the fill and expects the data to
        ' contain IDImport, NomeFile and FDataImport.
        SettaGrigliaFlussi()

    End Sub

    Sub SettaGrigliaFlussi()

        grdRiepilogoFlussi.Columns("IDImport").HeaderText = "Codice flusso"
        grdRiepilogoFlussi.Columns("IDImport").Width = 100
        grdRiepilogoFlussi.Columns("NomeFile").HeaderText = "Nome file"
        grdRiepilogoFlussi.Columns("NomeFile").Width = 480
        grdRiepilogoFlussi.Columns("FDataImport").HeaderText = "Importato il"
        grdRiepilogoFlussi.Columns("FDataImport").Width = 250

    End Sub

#Region " BOTTONI "

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaFlusso.Click

        If Me.grdRiepilogoFlussi.SelectedRows.Count > 0 Then

            If MessageBox.Show("Eliminare il flusso selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Only the first selected row is deleted, identified by its IDImport value as
                ' text.
                Call PartiteIVAStatoFallimentare.EliminaFlusso(grdRiepilogoFlussi.SelectedRows(0).Cells("IDImport").Value.ToString())
                CaricaRiepilogo()
            End If

        End If

    End Sub

#End Region

    Private Sub frmUtenzeElettricheRiepilogoFlussi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Must precede CaricaRiepilogo, whose query needs this connection.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)

        CaricaRiepilogo()

    End Sub
End Class
