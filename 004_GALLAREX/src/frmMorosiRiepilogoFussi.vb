''' <summary>
''' Shows the imported arrears flows in a grid with their count, and lets the user delete the
''' selected flow after a Yes/No confirmation. On load the database connection is initialised first,
''' then CaricaRiepilogo fills the grid from TARSUMorosi and relabels its columns. Each deletion
''' calls CaricaRiepilogo again, so the grid and the count stay current.
''' </summary>
Public Class frmMorosiRiepilogoFussi
    Public Sub CaricaRiepilogo()
        Fn.GrigliaRiempi(Me.grdRiepilogoFlussi, TARSUMorosi.OttieniRiepilogoFlussi)
        ' The count is read after the grid is filled, so it matches the rows just loaded.
        Me.lblNumeroFlussiImportati.Text = grdRiepilogoFlussi.Rows.Count.ToString

        ' Columns are looked up by name, so this must run after filling, and it only works if the
        ' data has these four columns.
        SettaGrigliaFlussi()
    End Sub

    Public Sub SettaGrigliaFlussi()
        Me.grdRiepilogoFlussi.Columns("IDImportMorosi").HeaderText = "Codice flusso"
        Me.grdRiepilogoFlussi.Columns("IDImportMorosi").Width = 100

        Me.grdRiepilogoFlussi.Columns("NomeFile").HeaderText = "Nome file"
        Me.grdRiepilogoFlussi.Columns("NomeFile").Width = 350

        Me.grdRiepilogoFlussi.Columns("DataImport").HeaderText = "Importato il"
        Me.grdRiepilogoFlussi.Columns("DataImport").Width = 150

        Me.grdRiepilogoFlussi.Columns("NumeroRecord").HeaderText = "N°Record"
        Me.grdRiepilogoFlussi.Columns("NumeroRecord").Width = 200
    End Sub

    Private Sub btnChiudi_Click(sender As System.Object, e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(sender As System.Object, e As System.EventArgs) Handles btnEliminaFlusso.Click
        If grdRiepilogoFlussi.SelectedRows.Count > 0 Then
            If System.Windows.Forms.MessageBox.Show("Eliminare il flusso selezionato, l'operazione potrebbe durare alcuni minuti?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' Only the first selected row is deleted, and its IDImportMorosi is passed as a
                ' string.
                TARSUMorosi.EliminaFlusso(Me.grdRiepilogoFlussi.SelectedRows(0).Cells("IDImportMorosi").Value.ToString)
                CaricaRiepilogo()
            End If
        End If
    End Sub

    Private Sub frmMorosiRiepilogoFlussi_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The connection is set up before the first CaricaRiepilogo call.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        CaricaRiepilogo()
    End Sub

End Class
