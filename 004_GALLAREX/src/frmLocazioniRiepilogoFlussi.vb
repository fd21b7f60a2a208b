' Lists the imported feeds in a grid with their count, and lets the user delete the selected feed
' after confirming. Loading the form switches the database connection before reading the summary,
' and closing it calls InizializzaConnessioneDatabase again with no arguments. CaricaRiepilogo
' refills the grid and reapplies the column layout, so it runs at load and again after each
' deletion.
Imports Orm.Data
Imports Orm.Meta

Public Class frmLocazioniRiepilogoFlussi

#Region "Funzioni"
    Public Sub CaricaRiepilogo()
        Fn.GrigliaRiempi(Me.grdRiepilogoFlussi, Locazioni.OttieniRiepilogoFlussi)
        Me.lblNumeroFlussiImportati.Text = Me.grdRiepilogoFlussi.Rows.Count.ToString
        ' Layout must follow the fill, because the named columns exist only once the summary data
        ' is bound; each name here must match a column that OttieniRiepilogoFlussi returns.
        SettaGrigliaFlussi()

    End Sub
    Public Sub SettaGrigliaFlussi()

        Me.grdRiepilogoFlussi.Columns("IDImport").Width = 100
        Me.grdRiepilogoFlussi.Columns("IDImport").HeaderText = "Codice Flusso"

        Me.grdRiepilogoFlussi.Columns("DescrizioneTipoImport").Width = 200
        Me.grdRiepilogoFlussi.Columns("DescrizioneTipoImport").HeaderText = "Tipo import"

        Me.grdRiepilogoFlussi.Columns("Intestazione").Width = 350
        Me.grdRiepilogoFlussi.Columns("Intestazione").HeaderText = "Intestazione"

        Me.grdRiepilogoFlussi.Columns("DataFile").Width = 80
        Me.grdRiepilogoFlussi.Columns("DataFile").HeaderText = "Data file"

        Me.grdRiepilogoFlussi.Columns("NumeroRecord").Width = 100
        Me.grdRiepilogoFlussi.Columns("NumeroRecord").HeaderText = "Numero record"

    End Sub
#End Region

#Region "Eventi"
    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaFlusso.Click

        ' Nothing happens when no row is selected; with several selected, only the first is
        ' deleted.
        If Me.grdRiepilogoFlussi.SelectedRows.Count > 0 Then

            'Eliminazione flusso
            If MessageBox.Show("Eliminare il flusso selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                ' The feed is identified by the IDImport cell of the first selected row, passed as
                ' text.
                Locazioni.EliminaFlusso(Me.grdRiepilogoFlussi.SelectedRows(0).Cells("IDImport").Value.ToString)
                ' Reloading removes the deleted feed from the grid and updates the count label.
                Me.CaricaRiepilogo()
            End If

        End If

    End Sub

    Private Sub frmUtenzeElettricheRiepilogoFlussi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must run before CaricaRiepilogo, which reads the feeds from GALLAREX's own database, where
        ' the import writes them.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto, Nothing)
        Me.CaricaRiepilogo()

    End Sub

    Private Sub frmLocazioniRiepilogoFlussi_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        Dichiarazioni.InizializzaConnessioneDatabase()
    End Sub
#End Region

End Class
