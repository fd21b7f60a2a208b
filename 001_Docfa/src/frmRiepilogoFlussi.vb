''' <summary>
''' Loads a summary of imported flows from DocfaEsplora into a grid, shows the row count in a label
''' and sets column widths and headers, hiding three record-count columns. The delete button asks
''' for confirmation, then deletes the flow of each selected row by its IDImport value and reloads
''' the whole summary. The mgrFlussi field is created at the start of each load or delete and set to
''' Nothing right after, so it holds no state between operations.
''' </summary>
Public Class frmRiepilogoFlussi
    ''' <summary>
    ''' Only set while a load or a single deletion runs; every other time it is Nothing.
    ''' </summary>
    Dim mgrFlussi As DocfaEsplora

    Sub CaricaRiepilogo()
        mgrFlussi = New DocfaEsplora
        GridFiller.GrigliaRiempi(grdRiepilogoFlussi, mgrFlussi.OttieniRiepilogoFlussi)
        ' The label shows how many rows the fill produced, read from the grid after it has been
        ' filled.
        lblNumeroFlussiImportati.Text = grdRiepilogoFlussi.Rows.Count.ToString
        ' Must run after the fill, because it looks columns up by name in the data just bound; a
        ' missing column would make the lookup fail.
        SettaGrigliaFlussi()
        mgrFlussi = Nothing
    End Sub

    Sub SettaGrigliaFlussi()
        grdRiepilogoFlussi.Columns("IDImport").Width = 100
        grdRiepilogoFlussi.Columns("IDImport").HeaderText = "Codice Flusso"
        grdRiepilogoFlussi.Columns("PeriodoRiferimento").Width = 80
        grdRiepilogoFlussi.Columns("PeriodoRiferimento").HeaderText = "Periodo riferimento"
        grdRiepilogoFlussi.Columns("CodiceCatastale").Width = 100
        grdRiepilogoFlussi.Columns("CodiceCatastale").HeaderText = "Codice comune"
        grdRiepilogoFlussi.Columns("DataEstrazione").Width = 80
        grdRiepilogoFlussi.Columns("DataEstrazione").HeaderText = "Data estrazione"

        grdRiepilogoFlussi.Columns("NumeroUiuEstratte").Width = 95
        grdRiepilogoFlussi.Columns("NumeroUiuEstratte").HeaderText = "N°Uiu Estratte"
        grdRiepilogoFlussi.Columns("NumeroUiuDatiMetrici").Width = 105
        grdRiepilogoFlussi.Columns("NumeroUiuDatiMetrici").HeaderText = "N°Dati metrici Uiu "
        grdRiepilogoFlussi.Columns("NumeroUiuSchedePlanimetriche").Width = 120
        grdRiepilogoFlussi.Columns("NumeroUiuSchedePlanimetriche").HeaderText = "N°Schede planimetriche Uiu"

        ' These counts stay in the bound data but are hidden from the user.
        grdRiepilogoFlussi.Columns("NumeroRecordFileDM").Visible = False
        grdRiepilogoFlussi.Columns("NumeroRecordFileSC").Visible = False
        grdRiepilogoFlussi.Columns("NumeroFileArchivioPL").Visible = False

        grdRiepilogoFlussi.Columns("DescrizioneTipoImport").Width = 150
        grdRiepilogoFlussi.Columns("DescrizioneTipoImport").HeaderText = "Tipo import"
    End Sub

    Private Sub frmRiepilogoFlussi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call CaricaRiepilogo()
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaFlusso.Click
        If grdRiepilogoFlussi.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare il/i flussi selezionato/i?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Each selected row gets its own DocfaEsplora and is deleted by the value in its
                ' IDImport cell.
                For Each RigaSelezionata In grdRiepilogoFlussi.SelectedRows
                    mgrFlussi = New DocfaEsplora
                    mgrFlussi.EliminaFlusso(RigaSelezionata.Cells("IDImport").Value.ToString)
                    mgrFlussi = Nothing
                Next
                ' Reloading after all deletions rebuilds the grid, the count label and the column
                ' layout from what remains.
                Call CaricaRiepilogo()
            End If
        End If
    End Sub
End Class
