''' <summary>
''' A form that summarises imported residents' flows. On load it opens the Enterprise connection and
''' fills a label with the current record count and a grid with the yearly flows. Deleting removes
''' every selected year, then reloads both.
''' </summary>
Public Class frmAnagrafeResidentiRiepilogoFlussi

    Private Sub frmAnagrafeResidentiRiepilogoFlussi_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
        Me.CaricaRiepilogo()
    End Sub

    Public Sub CaricaRiepilogo()
        Dim mySrv As New Model.Base.AnagrafeResidenti.AnagrafeImportService()
        ' Reads the first cell of the first row, so an empty result table would throw here.
        Me.lblFlussoAnagrafeAttualeNumRecord.Text = mySrv.ImportResume().Rows(0)(0).ToString()
        GrigliaRiempi(Me.grdRiepilogoFlussi, AnagrafeResidentiFilesAnnuali.OttieniRiepilogoFlussi())
        ' The returned table must contain "Anno" and "Numero" columns, or these lookups fail.
        Me.grdRiepilogoFlussi.Columns("Anno").Width = 600
        Me.grdRiepilogoFlussi.Columns("Numero").Width = 235
        Me.lblNumeroFlussiImportati.Text = Me.grdRiepilogoFlussi.Rows.Count.ToString()
    End Sub

    Private Sub btnChiudi_Click(sender As System.Object, e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaFlusso_Click(sender As System.Object, e As System.EventArgs) Handles btnEliminaFlusso.Click
        If Me.grdRiepilogoFlussi.SelectedRows.Count > 0 Then
            If System.Windows.Forms.MessageBox.Show("Eliminare il flusso selezionato?", "Attenzione", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                For Each r As DataGridViewRow In Me.grdRiepilogoFlussi.SelectedRows
                    ' The year text of each selected row identifies the flow; all selected rows
                    ' are deleted before a single reload.
                    AnagrafeResidentiFilesAnnuali.EliminaFlusso(r.Cells("Anno").Value.ToString())
                Next

                CaricaRiepilogo()
            End If
        End If
    End Sub
End Class
