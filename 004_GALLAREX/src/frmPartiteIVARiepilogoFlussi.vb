' Lists the imported flows in a grid with a count label, and lets the user delete the selected
' flow and then reload the list. On load it switches the connection to the product database before
' reading the summary, and on close it calls the same initializer without arguments.
Option Explicit On
Option Strict On

Imports Orm.Data
Imports Orm.Renamer

Public Class frmPartiteIVARiepilogoFlussi
    Public Sub CaricaRiepilogo()
        Fn.GrigliaRiempi(Me.grdRiepilogoFlussi, PartiteIVA.OttieniRiepilogoFlussi())
        Me.lblNumeroFlussiImportati.Text = grdRiepilogoFlussi.Rows.Count.ToString
        ' Column setup runs after filling, since these names only exist once the summary's columns
        ' are in the grid.
        SettaGrigliaFlussi()
    End Sub
    Public Sub SettaGrigliaFlussi()
        With grdRiepilogoFlussi
            .Columns("IDImport").HeaderText = "Codice flusso"
            .Columns("IDImport").Width = 100
            .Columns("NomeFile").HeaderText = "Nome file"
            .Columns("NomeFile").Width = 480
            .Columns("FDataImport").HeaderText = "Importato il"
            .Columns("FDataImport").Width = 250
        End With
    End Sub
    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEliminaFlusso.Click
        ' AndAlso skips the prompt when no row is selected; only the first selected row is
        ' deleted.
        If grdRiepilogoFlussi.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare il flusso selezionato, l'operazione potrebbe durare alcuni minuti?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            PartiteIVA.EliminaFlusso(grdRiepilogoFlussi.SelectedRows(0).Cells("IDImport").Value.ToString)
            ' Reloading refreshes the grid, the count and the column settings together.
            Me.CaricaRiepilogo()
        End If
    End Sub

    Private Sub frmUtenzeElettricheRiepilogoFlussi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opens the connection before the first load reads the summary: GALLAREX's own database,
        ' where the import writes the flows.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto)
        Me.CaricaRiepilogo()
    End Sub

    Private Sub frmPartiteIVARiepilogoFlussi_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        Dichiarazioni.InizializzaConnessioneDatabase()
    End Sub
End Class
