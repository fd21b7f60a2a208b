' Lists the imported gas supply flows in a grid, shows how many there are, and deletes the
' selected ones after the user confirms. Load points the connection at the product database before
' the first read, and closing the form restores the default connection. Each fill and each delete
' goes through CaricaRiepilogo, which fills the grid, writes the row count and then lays out the
' columns.
Option Explicit On
Option Infer Off
Option Strict On
Public Class frmUtenzeGasRiepilogoFlussi
    Inherits GallarexForm
    Public Sub CaricaRiepilogo()
        Fn.GrigliaRiempi(Me.grdRiepilogoFlussi, UtenzeGas.OttieniRiepilogoFlussi())
        ' The label counts the grid rows after the fill, so five returned flows show "5".
        Me.lblNumeroFlussiImportati.Text = Me.grdRiepilogoFlussi.Rows.Count.ToString()
        SettaGrigliaFlussi()
    End Sub
    ''' <summary>
    ''' Columns are looked up by the names in the data returned by OttieniRiepilogoFlussi, so a
    ''' missing or renamed column makes these assignments fail. The layout is applied again after
    ''' every fill.
    ''' </summary>
    Public Sub SettaGrigliaFlussi()
        Me.grdRiepilogoFlussi.Columns("IDImport").Width = 100
        Me.grdRiepilogoFlussi.Columns("IDImport").HeaderText = "Codice Flusso"
        Me.grdRiepilogoFlussi.Columns("IdentificativoFornitura").Width = 250
        Me.grdRiepilogoFlussi.Columns("IdentificativoFornitura").HeaderText = "Identificativo fornitura"
        Me.grdRiepilogoFlussi.Columns("ProgressivoFornitura").Width = 130
        Me.grdRiepilogoFlussi.Columns("ProgressivoFornitura").HeaderText = "Progressivo fornitura"
        Me.grdRiepilogoFlussi.Columns("DataFornitura").Width = 150
        Me.grdRiepilogoFlussi.Columns("DataFornitura").HeaderText = "Data fornitura"
        Me.grdRiepilogoFlussi.Columns("TotaleRecord").Width = 200
        Me.grdRiepilogoFlussi.Columns("TotaleRecord").HeaderText = "Record totali"
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaFlusso.Click
        ' With no row selected nothing happens and no confirmation is asked.
        If Me.grdRiepilogoFlussi.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare il flusso selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                For Each riga As DataGridViewRow In Me.grdRiepilogoFlussi.SelectedRows
                    ' The IDImport cell value, as a string, identifies the flow to delete.
                    UtenzeGas.EliminaFlusso(riga.Cells("IDImport").Value.ToString)
                Next

                ' The grid is refilled once, after the loop, so the selection being enumerated is
                ' not replaced midway. The label then shows the new count.
                CaricaRiepilogo()
            End If
        End If
    End Sub

    Private Sub frmUtenzeElettricheRiepilogoFlussi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Connection setup has to come before CaricaRiepilogo, the first data access of the form:
        ' GALLAREX's own database, where the import writes the flows.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto, Nothing)
        CaricaRiepilogo()
    End Sub

    Private Sub frmUtenzeGasRiepilogoFlussi_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        InizializzaConnessioneDatabase()
    End Sub
End Class
