' Lists imported flows in a grid, shows how many there are, and lets the user delete one. On load,
' the Enterprise database connection is set up before the summary is loaded. CaricaRiepilogo fills
' the grid, updates the count label, and then applies column captions and widths. After a
' deletion, CaricaRiepilogo runs again.
Imports GALLAREX.Enterprise.Agevolazioni

Public Class frmEnterpriseAgevolazioniRiepilogoFussi

    Public Sub CaricaRiepilogo()
        Fn.GrigliaRiempi(grdRiepilogoFlussi, Richieste.OttieniRiepilogoFlussi())
        lblNumeroFlussiImportati.Text = grdRiepilogoFlussi.Rows.Count.ToString()
        ' This runs after the fill because it looks up columns by name, so the summary result must
        ' contain IDImport, NomeFile, DataImport and NumeroRecord.
        SettaGrigliaFlussi()
    End Sub

    Public Sub SettaGrigliaFlussi()
        grdRiepilogoFlussi.Columns("IDImport").HeaderText = "Codice flusso"
        grdRiepilogoFlussi.Columns("IDImport").Width = 100

        grdRiepilogoFlussi.Columns("NomeFile").HeaderText = "Nome file"
        grdRiepilogoFlussi.Columns("NomeFile").Width = 370

        grdRiepilogoFlussi.Columns("DataImport").HeaderText = "Importato il"
        grdRiepilogoFlussi.Columns("DataImport").Width = 250

        grdRiepilogoFlussi.Columns("NumeroRecord").HeaderText = "N°Righe"
        grdRiepilogoFlussi.Columns("NumeroRecord").Width = 110
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(sender As Object, e As EventArgs) Handles btnEliminaFlusso.Click
        ' With no selection nothing happens, and with several selected rows only the first is
        ' deleted.
        If (grdRiepilogoFlussi.SelectedRows.Count > 0) Then
            If MessageBox.Show("Eliminare il flusso selezionato, l'operazione potrebbe durare alcuni minuti?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Richieste.EliminaFlusso(grdRiepilogoFlussi.SelectedRows(0).Cells("IDImport").Value.ToString())
                ' Reloading refreshes both the grid and the count label.
                CaricaRiepilogo()
            End If
        End If
    End Sub

    Private Sub frmEnterpriseAgevolazioniRiepilogoFussi_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim db As Orm.Data.OrmDb = Nothing
        ' The database connection is set up before the summary is loaded.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, db)
        CaricaRiepilogo()
    End Sub
End Class
