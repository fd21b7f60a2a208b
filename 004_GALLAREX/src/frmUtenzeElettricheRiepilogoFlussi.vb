''' <summary>
''' Lists the imported electricity flows (utenzeelettricheimport) and deletes the selected ones
''' with their supplies, as the gas summary does for gas.
''' </summary>
Public Class frmUtenzeElettricheRiepilogoFlussi
    Inherits GallarexForm

    ''' <summary>
    ''' Refills the grid from UtenzeElettriche.OttieniRiepilogoFlussi, shows the grid's row count as
    ''' the number of flows, and then reapplies the column layout, because refilling can reset
    ''' widths and headers. Load calls it, and the delete button calls it again so the list matches
    ''' the database.
    ''' </summary>
    Public Sub CaricaRiepilogo()
        Fn.GrigliaRiempi(Me.grdRiepilogoFlussi, UtenzeElettriche.OttieniRiepilogoFlussi())
        Me.lblNumeroFlussiImportati.Text = Me.grdRiepilogoFlussi.Rows.Count.ToString()
        SettaGrigliaFlussi()
    End Sub

    ''' <summary>
    ''' Every column name here must exist in the summary table: Columns(name) returns Nothing for an
    ''' absent name, and setting Width on Nothing throws NullReferenceException.
    ''' </summary>
    Public Sub SettaGrigliaFlussi()
        Me.grdRiepilogoFlussi.Columns("IDUtenzaElettricaImport").Width = 100
        Me.grdRiepilogoFlussi.Columns("IDUtenzaElettricaImport").HeaderText = "Codice Flusso"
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

    ''' <summary>
    ''' One confirmation covers all the selected rows, and each flow is deleted by its
    ''' IDUtenzaElettricaImport. The reload comes after the loop, since rebinding the grid first
    ''' would replace the SelectedRows being read. With nothing selected, nothing happens.
    ''' </summary>
    Private Sub btnEliminaFlusso_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaFlusso.Click
        If Me.grdRiepilogoFlussi.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare il flusso selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                For Each riga As DataGridViewRow In Me.grdRiepilogoFlussi.SelectedRows
                    UtenzeElettriche.EliminaFlusso(riga.Cells("IDUtenzaElettricaImport").Value.ToString)
                Next
                CaricaRiepilogo()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The connection must be set before CaricaRiepilogo, which reads through it.
    ''' </summary>
    Private Sub frmUtenzeElettricheRiepilogoFlussi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The flows are in GALLAREX's own database, where the import writes them.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Prodotto, Nothing)
        CaricaRiepilogo()
    End Sub

    Private Sub frmUtenzeElettricheRiepilogoFlussi_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The windows opened next read the edition's database again.
        InizializzaConnessioneDatabase()
    End Sub
End Class
