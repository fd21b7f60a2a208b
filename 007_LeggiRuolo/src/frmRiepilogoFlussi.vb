''' <summary>
''' Shows two summaries of imported flows, ruolo flows and Tarsu flows, each in its own grid with a
''' label holding its row count. On load the ruolo grid is filled first, then the Tarsu grid, which
''' is filled only when the LeggiTarsu license check passes. Each fill binds the summary data and
''' then sets column widths and headers. Each delete button asks for confirmation, deletes the flow
''' of the first selected row, and reloads only that grid so the grid and its count match the stored
''' data.
''' </summary>
Public Class frmRiepilogoFlussi
    ''' <summary>
    ''' A RuoloEsplora created fresh for each ruolo load or delete and set back to Nothing
    ''' afterwards, so no instance lasts between operations.
    ''' </summary>
    Private mgrFlussi As RuoloEsplora

    Sub CaricaRiepilogoRuolo()
        mgrFlussi = New RuoloEsplora
        ' The grid must be filled before SettaGrigliaFlussiRuolo runs, because the columns it
        ' formats by name come from this data.
        Fn.GrigliaRiempi(grdRiepilogoFlussiRuolo, mgrFlussi.OttieniRiepilogoFlussi)
        lblNumeroFlussiImportatiRuolo.Text = grdRiepilogoFlussiRuolo.Rows.Count.ToString
        SettaGrigliaFlussiRuolo()

        mgrFlussi = Nothing
    End Sub

    ''' <summary>
    ''' Column names here must match those of the ruolo summary data; the widths add up to 1030
    ''' pixels across eleven columns.
    ''' </summary>
    Public Sub SettaGrigliaFlussiRuolo()

        With grdRiepilogoFlussiRuolo
            .Columns("TipoImport").Width = 70
            .Columns("TipoImport").HeaderText = "Tipo"
            .Columns("IDImport").Width = 65
            .Columns("IDImport").HeaderText = "Cod.Flusso"
            .Columns("NumeroRuoli").Width = 55
            .Columns("NumeroRuoli").HeaderText = "N°Ruoli"
            .Columns("DataInvioFornitura").Width = 75
            .Columns("DataInvioFornitura").HeaderText = "DataInvio"
            .Columns("CodiceEnteImpositore").Width = 90
            .Columns("CodiceEnteImpositore").HeaderText = "Cod.EnteImpos."
            .Columns("DescrizioneTipoRuolo").Width = 120
            .Columns("DescrizioneTipoRuolo").HeaderText = "Tipo ruolo"
            .Columns("NumeroRate").Width = 45
            .Columns("NumeroRate").HeaderText = "N°Rate"
            .Columns("TotaleImposta").Width = 125
            .Columns("TotaleImposta").HeaderText = "Tot.Imposta"
            .Columns("TotaleRecords").Width = 100
            .Columns("TotaleRecords").HeaderText = "Tot.Records"
            .Columns("NomeFile").Width = 135
            .Columns("NomeFile").HeaderText = "File"
            .Columns("DataImport").Width = 75
            .Columns("DataImport").HeaderText = "DataImport"
        End With

    End Sub

    Public Sub CaricaRiepilogoTarsu()
        ' When the license check fails, the method returns before filling, so the Tarsu grid and
        ' its count label keep whatever they held before.
        If Not LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.LeggiTarsu) Then
            Exit Sub
        End If

        Dim _Tarsu As New Tarsu()

        Fn.GrigliaRiempi(grdRiepilogoFlussoTarsu, _Tarsu.OttieniRiepilogoFlussi())
        lblNumeroFlussiImportatiTarsu.Text = grdRiepilogoFlussoTarsu.Rows.Count.ToString
        SettaGrigliaFlussiTarsu()

        mgrFlussi = Nothing
    End Sub

    ''' <summary>
    ''' Column names here must match those of the Tarsu summary data.
    ''' </summary>
    Public Sub SettaGrigliaFlussiTarsu()

        With grdRiepilogoFlussoTarsu
            .Columns("IDImport").Width = 110
            .Columns("IDImport").HeaderText = "Codice Flusso"
            .Columns("DataIniziale").Width = 100
            .Columns("DataIniziale").HeaderText = "Data iniziale"
            .Columns("N_File").Width = 115
            .Columns("N_File").HeaderText = "N° File"
            .Columns("N_File_Tot").Width = 115
            .Columns("N_File_Tot").HeaderText = "N° Files Totali"
            .Columns("comune").Width = 255
            .Columns("comune").HeaderText = "Comune"
            .Columns("provincia").Width = 70
            .Columns("provincia").HeaderText = "Prov."
            .Columns("cap").Width = 70
            .Columns("cap").HeaderText = "CAP"
        End With

    End Sub

    Private Sub frmRiepilogoFlussi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CaricaRiepilogoRuolo()
        CaricaRiepilogoTarsu()
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaFlussoRuolo.Click
        ' With a selection, only SelectedRows(0) is deleted, even when several rows are selected.
        If grdRiepilogoFlussiRuolo.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare il flusso del RUOLO selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                mgrFlussi = New RuoloEsplora
                ' A ruolo flow is identified by both its IDImport and its TipoImport, read as
                ' strings from the selected row.
                mgrFlussi.EliminaFlusso(grdRiepilogoFlussiRuolo.SelectedRows(0).Cells("IDImport").Value.ToString, grdRiepilogoFlussiRuolo.SelectedRows(0).Cells("TipoImport").Value.ToString)
                mgrFlussi = Nothing

                ' Reloading rebuilds the grid and its count label after the deletion.
                CaricaRiepilogoRuolo()

            End If
        End If
    End Sub

    Private Sub btnEliminaFlussoTarsu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaFlussoTarsu.Click
        If grdRiepilogoFlussoTarsu.SelectedRows.Count > 0 Then

            If MessageBox.Show("Eliminare il flusso TARSU selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim _Tarsu As New Tarsu()
                ' A Tarsu flow is deleted by its IDImport alone.
                _Tarsu.EliminaFlusso(grdRiepilogoFlussoTarsu.SelectedRows(0).Cells("IDImport").Value.ToString)

                ' The reload repeats the license check, so the grid is refreshed only if that
                ' check still passes.
                CaricaRiepilogoTarsu()

            End If

        End If
    End Sub

End Class
