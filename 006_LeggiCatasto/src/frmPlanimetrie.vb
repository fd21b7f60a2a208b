''' <summary>
''' Floor plans of the building whose identifier the caller writes into the labels before
''' ShowDialog; a double click opens the plan.
''' </summary>
Public Class frmPlanimetrie

    Private Sub frmPlanimetrie_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Fn.GrigliaRiempi(grdPlanimetrie, Planimetrie.Ricerca(lblSezione.Text, lblFoglio.Text, lblNumero.Text, lblSubalterno.Text))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub grdPlanimetrie_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdPlanimetrie.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub
        Try
            Dim pl As New Planimetrie
            pl.MostraPlanimetria(grdPlanimetrie.Rows(e.RowIndex).Cells("fIDImport").Value.ToString, grdPlanimetrie.Rows(e.RowIndex).Cells("NomeFile").Value.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
