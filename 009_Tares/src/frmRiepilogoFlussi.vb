''' <summary>
''' Shows a summary of imported data: three totals from the management data and three grids listing
''' imported flows from the catasto, metric-data and Docfa sources, with buttons to delete them.
''' CaricaRiepilogo fills the labels and grids from those sources, then SettaGrigliaFlussi sets
''' headers and widths on the columns they return, so it must run after the grids are filled. Each
''' delete handler asks for confirmation, deletes by the IDImport of each selected row (or deletes
''' all management data), then calls CaricaRiepilogo to rebuild every grid and count. The form's
''' Load event runs the first fill.
''' </summary>
Public Class frmRiepilogoFlussi

#Region "Routines"
    Public Sub CaricaRiepilogo()

        Try
            ' Only row 0 is read, so the totals must come back as a single row. An empty table
            ' throws here, and the catch below then skips every grid and the column setup, because
            ' one Try covers all steps.
            Dim dt As DataTable = TARSUGestionale.OttieniRiepilogoDati
            lblNumContribuenti.Text = dt.Rows(0)("NContribuenti").ToString
            lblNumDenunce.Text = dt.Rows(0)("NDenunce").ToString
            lblNumOggetti.Text = dt.Rows(0)("NOggetti").ToString

            ' Requests every column ("*"), ordered by DataElaborazione descending, so the newest
            ' processed flow is listed first.
            Fn.GrigliaRiempi(grdCatastoRiepilogoFlussi, Catasto.RicercaRiepilogoFlussi("*", "DataElaborazione DESC", ""))
            ' The flow count shown is simply the number of grid rows, not a separate query.
            lblCatastoNumeroFlussiImportati.Text = grdCatastoRiepilogoFlussi.Rows.Count.ToString

            Dim T As New TarsuImport
            Fn.GrigliaRiempi(grdIDatiMetriciFlusso, T.OttieniRiepilogoFlussi)
            lblDatiMetriciNumeroFlussiImportati.Text = grdIDatiMetriciFlusso.Rows.Count.ToString

            Dim doc As New DocfaEsplora
            Fn.GrigliaRiempi(grdDocfaFlussi, doc.OttieniRiepilogoFlussi)
            lblDocfaNumeroFlussiImportati.Text = grdDocfaFlussi.Rows.Count.ToString

            ' Columns are looked up by name, so this only works after all three grids are bound.
            ' If a source stops returning one of these column names, the lookup fails and the
            ' error surfaces through the same message box.
            SettaGrigliaFlussi()

        Catch ex As Exception
            MessageBox.Show("Errore: " & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub SettaGrigliaFlussi()
        With Me.grdCatastoRiepilogoFlussi
            .Columns("IDImport").HeaderText = "Codice flusso"
            .Columns("IDImport").Width = 110
            .Columns("ComuneRichiesta").HeaderText = "Comune richiesta"
            .Columns("ComuneRichiesta").Width = 130
            .Columns("DataRichiesta").HeaderText = "Data richiesta"
            .Columns("DataRichiesta").Width = 150
            .Columns("DataElaborazione").HeaderText = "Data elaborazione"
            .Columns("DataElaborazione").Width = 150
            .Columns("TipologiaEstrazione").HeaderText = "Tipologia estrazione"
            .Columns("TipologiaEstrazione").Width = 150
            .Columns("DateRegistrazione").HeaderText = "Date registrazione"
            .Columns("DateRegistrazione").Width = 220
            .Columns("NumeroRecord").HeaderText = "Numero record"
            .Columns("NumeroRecord").Width = 150
        End With
        With Me.grdIDatiMetriciFlusso
            .Columns("IDImport").Width = 110
            .Columns("IDImport").HeaderText = "Codice Flusso"
            .Columns("DataIniziale").Width = 100
            .Columns("DataIniziale").HeaderText = "Data iniziale"
            .Columns("N_File").Width = 115
            .Columns("N_File").HeaderText = "N° File"
            .Columns("N_File_Tot").Width = 115
            .Columns("N_File_Tot").HeaderText = "N° Files Totali"
            .Columns("comune").Width = 250
            .Columns("comune").HeaderText = "Comune"
            .Columns("provincia").Width = 70
            .Columns("provincia").HeaderText = "Prov."
            .Columns("cap").Width = 70
            .Columns("cap").HeaderText = "CAP"

        End With
        With Me.grdDocfaFlussi
            .Columns("IDImport").Width = 100
            .Columns("IDImport").HeaderText = "Codice Flusso"
            .Columns("PeriodoRiferimento").Width = 80
            .Columns("PeriodoRiferimento").HeaderText = "Periodo riferimento"
            .Columns("CodiceCatastale").Width = 100
            .Columns("CodiceCatastale").HeaderText = "Codice comune"
            .Columns("DataEstrazione").Width = 80
            .Columns("DataEstrazione").HeaderText = "Data estrazione"

            .Columns("NumeroUiuEstratte").Width = 95
            .Columns("NumeroUiuEstratte").HeaderText = "N°Uiu Estratte"
            .Columns("NumeroUiuDatiMetrici").Width = 105
            .Columns("NumeroUiuDatiMetrici").HeaderText = "N°Dati metrici Uiu "
            .Columns("NumeroUiuSchedePlanimetriche").Width = 120
            .Columns("NumeroUiuSchedePlanimetriche").HeaderText = "N°Schede planimetriche Uiu"
            ' These three count columns stay in the bound data but are hidden from the user.
            .Columns("NumeroRecordFileDM").Visible = False
            .Columns("NumeroRecordFileSC").Visible = False
            .Columns("NumeroFileArchivioPL").Visible = False

            .Columns("DescrizioneTipoImport").Width = 150
            .Columns("DescrizioneTipoImport").HeaderText = "Tipo import"

        End With


    End Sub
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub
    Private Sub btnEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCatastoEliminaFlusso.Click
        ' AndAlso means the confirmation is only shown when at least one row is selected. With
        ' nothing selected, the click does nothing.
        If Me.grdCatastoRiepilogoFlussi.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare il flusso/i selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            For Each riga As DataGridViewRow In Me.grdCatastoRiepilogoFlussi.SelectedRows
                ' Flows are deleted one call per selected row, keyed by the IDImport cell text.
                ' The grid is reloaded only after the loop, so the SelectedRows collection is not
                ' changed while it is being iterated.
                Catasto.EliminaFlusso(riga.Cells("IDImport").Value.ToString)
            Next
            ' Reloading rebinds all three grids and re-applies the column setup, so the other
            ' sources' counts refresh as well.
            Me.CaricaRiepilogo()
        End If
    End Sub
    Private Sub frmCatastoRiepilogoFlussi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Performs the first population of labels and grids when the form opens.
        Me.CaricaRiepilogo()
    End Sub
    Private Sub btnImmobiliFantasmaEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDatiMetriciEliminaFlusso.Click
        If Me.grdIDatiMetriciFlusso.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare il flusso/i selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' One TarsuImport instance serves all deletions in the loop.
            Dim T As New TarsuImport
            For Each riga As DataGridViewRow In Me.grdIDatiMetriciFlusso.SelectedRows
                T.EliminaFlusso(riga.Cells("IDImport").Value.ToString)
            Next
            Me.CaricaRiepilogo()
        End If
    End Sub
    Private Sub btnGestionaleEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGestionaleEliminaFlusso.Click
        ' Unlike the other delete buttons, this one has no row selection to check. After
        ' confirmation it removes all imported management data in a single call.
        If MessageBox.Show("Eliminare i dati del gestionale TARSU importati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            TARSUGestionale.EliminaDati()
            Me.CaricaRiepilogo()
        End If
    End Sub
    Private Sub btnDocfaEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDocfaEliminaFlusso.Click
        ' Follows the same confirm, delete-per-selected-IDImport, then reload pattern as the
        ' catasto and metric-data buttons.
        If Me.grdDocfaFlussi.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare il flusso/i selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim D As New DocfaEsplora
            For Each riga As DataGridViewRow In Me.grdDocfaFlussi.SelectedRows
                D.EliminaFlusso(riga.Cells("IDImport").Value.ToString)
            Next
            Me.CaricaRiepilogo()
        End If
    End Sub

#End Region

End Class
