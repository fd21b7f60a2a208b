''' <summary>
''' Shows a summary of imported flows and lets the user delete them. Loading builds a new Esplora,
''' fills the grid from its summary, and shows the row count in a label. It then sets column headers
''' and widths. Deleting calls EliminaFlusso for the IDImport of each selected row and then reloads
''' the summary. The shared mgrFlussi field is created and set back to Nothing around each use, so
''' it holds no instance between operations.
''' </summary>
Public Class frmRiepilogoFlussi
    Private mgrFlussi As Esplora
    ' /// <summary>
    ' // Carica il riepilogo dei flussi importati
    ' // </summary>

    Public Sub CaricaRiepilogo()
        mgrFlussi = New Esplora
        ' The grid must be filled before SettaGrigliaFlussi runs, because that method looks up
        ' columns by name.
        Fn.GrigliaRiempi(grdRiepilogoFlussi, mgrFlussi.OttieniRiepilogoFlussi)
        ' The label shows the grid's row count, for example "12" when the summary returns twelve
        ' flows.
        lblNumeroFlussiImportati.Text = grdRiepilogoFlussi.Rows.Count.ToString
        SettaGrigliaFlussi()
        mgrFlussi = Nothing
    End Sub
    ' // /// <summary>
    ' // Setta la griglia 
    ' // </summary>

    Public Sub SettaGrigliaFlussi()
        ' Widths are in pixels. A column name missing from the summary data makes the access fail,
        ' since the lookup finds no column.
        grdRiepilogoFlussi.Columns("IDImport").Width = 50
        grdRiepilogoFlussi.Columns("IDImport").HeaderText = "Codice Flusso"

        ' The code stays in the data but is hidden from the user.
        grdRiepilogoFlussi.Columns("CodiceAmministrativo").Visible = False


        grdRiepilogoFlussi.Columns("DataIniziale").HeaderText = "Data inizio"
        grdRiepilogoFlussi.Columns("DataIniziale").Width = 70
        grdRiepilogoFlussi.Columns("DataFinale").HeaderText = "Data fine"
        grdRiepilogoFlussi.Columns("DataFinale").Width = 70
        grdRiepilogoFlussi.Columns("DataEstrazioneConservatoria").HeaderText = "Data cons."
        grdRiepilogoFlussi.Columns("DataEstrazioneConservatoria").Width = 70
        grdRiepilogoFlussi.Columns("DataEstrazioneCatasto").HeaderText = "Data catas."
        grdRiepilogoFlussi.Columns("DataEstrazioneCatasto").Width = 70


        ' Comune keeps its default width.
        grdRiepilogoFlussi.Columns("comune").HeaderText = "Comune"

        grdRiepilogoFlussi.Columns("provincia").HeaderText = "Prov."
        grdRiepilogoFlussi.Columns("provincia").Width = 40
        grdRiepilogoFlussi.Columns("cap").HeaderText = "CAP"
        grdRiepilogoFlussi.Columns("cap").Width = 45

        grdRiepilogoFlussi.Columns("N_Note").HeaderText = "N° Note"
        grdRiepilogoFlussi.Columns("N_Note").Width = 45
        grdRiepilogoFlussi.Columns("N_NoteRegistrate").HeaderText = "N° Note registrate"
        grdRiepilogoFlussi.Columns("N_NoteRegistrate").Width = 55
        grdRiepilogoFlussi.Columns("N_NoteScaricate").HeaderText = "N° Note scaricate"
        grdRiepilogoFlussi.Columns("N_NoteScaricate").Width = 55


        grdRiepilogoFlussi.Columns("N_ImmobiliTrattati").HeaderText = "N° Immobili"
        grdRiepilogoFlussi.Columns("N_ImmobiliTrattati").Width = 55

        grdRiepilogoFlussi.Columns("N_Particelle").HeaderText = "N° Terreni"
        grdRiepilogoFlussi.Columns("N_Particelle").Width = 55

        grdRiepilogoFlussi.Columns("N_Fabbricati").HeaderText = "N° Fabbricati"
        grdRiepilogoFlussi.Columns("N_Fabbricati").Width = 55

    End Sub


    Private Sub frmRiepilogoFlussi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CaricaRiepilogo()
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEliminaFlusso.Click
        ' AndAlso skips the confirmation when no row is selected.
        If grdRiepilogoFlussi.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare il flusso/i selezionati?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes _
          Then
            ' Each selected row is deleted by its IDImport, passed as a string. The grid is not
            ' changed inside the loop.
            For Each r As DataGridViewRow In grdRiepilogoFlussi.SelectedRows
                mgrFlussi = New Esplora
                mgrFlussi.EliminaFlusso(r.Cells("IDImport").Value.ToString)
                mgrFlussi = Nothing
            Next
            ' One reload after all deletions refreshes the grid, the count label and the column
            ' settings.
            CaricaRiepilogo()
        End If
    End Sub
End Class
