' Shows a summary of the imported flows from four sources: Catasto, ImmobiliFantasma,
' ICIGestionaleAnciCNC and Planimetrie. Each source has its own grid and a count label, and the
' user can delete the selected flows from any grid. CaricaRiepilogo fills all four grids and then
' calls SettaGrigliaFlussi, which looks up columns by name, so the column names set there must
' match what the searches return. Every delete handler ends by calling CaricaRiepilogo, so all
' four grids and counts are rebuilt, not only the one that changed.
Imports Orm

Public Class frmRiepilogoFlussi

    ''' <summary>
    ''' Each grid is filled before its label is set, so every label shows the row count of the data
    ''' just loaded.
    ''' </summary>
    Public Sub CaricaRiepilogo()
        ' The first argument is the column list; "*" takes every column, so the names used later
        ' in SettaGrigliaFlussi depend on what the search returns. The second argument here is
        ' "DataElaborazione DESC", and this search also gets a third, empty argument that the
        ' other three do not.
        Fn.GrigliaRiempi(grdCatastoRiepilogoFlussi, Catasto.RicercaRiepilogoFlussi("*", "DataElaborazione DESC", ""))
        lblCatastoNumeroFlussiImportati.Text = grdCatastoRiepilogoFlussi.Rows.Count.ToString()

        Fn.GrigliaRiempi(grdImmobiliFantasmaRiepilogoFlusso, ImmobiliFantasma.RicercaRiepilogoFlussi("*", "DataImport DESC"))
        lblImmobiliFantasmaNumeroFlussiImportati.Text = grdImmobiliFantasmaRiepilogoFlusso.Rows.Count.ToString()

        ' The column list qualifies fIDImport with its table name, but SettaGrigliaFlussi and the
        ' CNC delete handler refer to the column as plain "fIDImport".
        Fn.GrigliaRiempi(grdTracciatoCNCRiepilogoFlusso, ICIGestionaleAnciCNC.RicercaRiepilogoFlussi("CAT_TracciatoCNC_TestataSupporto.fIDImport, CAT_TracciatoCNC_TestataSupporto.EnteFornitore,DataInvio,TotaleRecord1,TotaleRecord2,TotaleRecord3,TotaleRecord4", "DataInvio"))
        lblTracciatoCNCNumeroFlussiImportati.Text = grdTracciatoCNCRiepilogoFlusso.Rows.Count.ToString()

        Fn.GrigliaRiempi(grdTracciatoFlussiPlanimetrie, Planimetrie.RicercaRiepilogoFlussi("IDImport,DataImportazione,NumeroRighe", "DataImportazione"))
        lblTracciatoPlanimetriNumeroFlussi.Text = grdTracciatoFlussiPlanimetrie.Rows.Count.ToString()


        ' This must run after the grids are filled: Columns("name") returns Nothing for a column
        ' that is not there, and setting HeaderText on it would throw.
        SettaGrigliaFlussi()
    End Sub


    ''' <summary>
    ''' Sets Italian headers and fixed widths, grid by grid. Renaming a column in a search also
    ''' needs the matching name changed here.
    ''' </summary>
    Public Sub SettaGrigliaFlussi()
        With grdCatastoRiepilogoFlussi
            .Columns("IDImport").HeaderText = "Codice flusso"
            .Columns("IDImport").Width = 110

            .Columns("ComuneRichiesta").HeaderText = "Comune richiesta"
            .Columns("ComuneRichiesta").Width = 130

            .Columns("DataRichiesta").HeaderText = "Data richiesta flusso da SISTER"
            .Columns("DataRichiesta").Width = 200

            .Columns("DataElaborazione").HeaderText = "Data elaborazione"
            .Columns("DataElaborazione").Width = 150

            .Columns("TipologiaEstrazione").HeaderText = "Tipologia estrazione"
            .Columns("TipologiaEstrazione").Width = 150

            .Columns("DateRegistrazione").HeaderText = "Date registrazione"
            .Columns("DateRegistrazione").Width = 220

            .Columns("NumeroRecord").HeaderText = "Numero record"
            .Columns("NumeroRecord").Width = 150

        End With


        With grdImmobiliFantasmaRiepilogoFlusso
            .Columns("IDImport").HeaderText = "Codice flusso"
            .Columns("IDImport").Width = 110

            .Columns("NomeFile").HeaderText = "Nome file"
            .Columns("NomeFile").Width = 400

            .Columns("DataImport").HeaderText = "Data importazione"
            .Columns("DataImport").Width = 295

        End With


        ' The CNC grid uses fIDImport as its key column, where the other three grids use IDImport.
        With grdTracciatoCNCRiepilogoFlusso
            .Columns("fIDImport").HeaderText = "Codice flusso"
            .Columns("fIDImport").Width = 110

            .Columns("EnteFornitore").HeaderText = "Ente"
            .Columns("EnteFornitore").Width = 215

            .Columns("DataInvio").HeaderText = "Data invio"
            .Columns("DataInvio").Width = 95

            .Columns("TotaleRecord1").HeaderText = "Tot.record 1"
            .Columns("TotaleRecord1").Width = 95

            .Columns("TotaleRecord2").HeaderText = "Tot.record 2"
            .Columns("TotaleRecord2").Width = 95

            .Columns("TotaleRecord3").HeaderText = "Tot.record 3"
            .Columns("TotaleRecord3").Width = 95

            .Columns("TotaleRecord4").HeaderText = "Tot.record 4"
            .Columns("TotaleRecord4").Width = 95

        End With

        With grdTracciatoFlussiPlanimetrie
            .Columns("IDImport").HeaderText = "Codice flusso"
            .Columns("IDImport").Width = 110

            .Columns("DataImportazione").HeaderText = "Data importazione"
            .Columns("DataImportazione").Width = 350

            .Columns("NumeroRighe").HeaderText = "Numero righe"
            .Columns("NumeroRighe").Width = 340

        End With

    End Sub
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes the Catasto flows selected in the grid. Nothing happens if no row is selected or the
    ''' user answers No.
    ''' </summary>
    Private Sub btnEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCatastoEliminaFlusso.Click
        If grdCatastoRiepilogoFlussi.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare il flusso/i selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Each selected row's IDImport value is passed as a string, one delete call per
                ' row. With three rows selected, EliminaFlusso runs three times.
                For Each row As DataGridViewRow In grdCatastoRiepilogoFlussi.SelectedRows
                    Catasto.EliminaFlusso(row.Cells("IDImport").Value.ToString())
                Next

                ' The summary is reloaded once, after the loop, so the rows being looped over are
                ' not replaced mid-loop.
                CaricaRiepilogo()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The grids are filled when the form first loads.
    ''' </summary>
    Private Sub frmCatastoRiepilogoFlussi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CaricaRiepilogo()
    End Sub

    ''' <summary>
    ''' Same confirm, delete and reload sequence as the Catasto handler, applied to the
    ''' ImmobiliFantasma grid.
    ''' </summary>
    Private Sub btnImmobiliFantasmaEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImmobiliFantasmaEliminaFlusso.Click
        If grdImmobiliFantasmaRiepilogoFlusso.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare il flusso/i selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                For Each row As DataGridViewRow In grdImmobiliFantasmaRiepilogoFlusso.SelectedRows
                    ImmobiliFantasma.EliminaFlusso(row.Cells("IDImport").Value.ToString())
                Next

                CaricaRiepilogo()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same sequence for the CNC grid.
    ''' </summary>
    Private Sub btnTracciatoCNCEliminaFlusso_Click(sender As Object, e As EventArgs) Handles btnTracciatoCNCEliminaFlusso.Click
        If grdTracciatoCNCRiepilogoFlusso.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare il flusso/i selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                For Each row As DataGridViewRow In grdTracciatoCNCRiepilogoFlusso.SelectedRows
                    ' The key is read from fIDImport, the name this grid's search returns for its
                    ' flow code.
                    ICIGestionaleAnciCNC.EliminaFlusso(row.Cells("fIDImport").Value.ToString())
                Next

                CaricaRiepilogo()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same sequence for the Planimetrie grid, keyed on IDImport.
    ''' </summary>
    Private Sub btnTracciatoPlanimetrieElimina_Click(sender As Object, e As EventArgs) Handles btnTracciatoPlanimetrieElimina.Click
        If grdTracciatoFlussiPlanimetrie.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare il flusso/i selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                For Each row As DataGridViewRow In grdTracciatoFlussiPlanimetrie.SelectedRows
                    Planimetrie.EliminaFlusso(row.Cells("IDImport").Value.ToString())
                Next

                ' Reloading rebuilds every grid and count label, including the three that were not
                ' changed.
                CaricaRiepilogo()
            End If
        End If
    End Sub

End Class
