''' <summary>
''' For one street, whose ID, specification and name the caller sets in the public fields before the
''' form loads, this form lists the mappings that Stradario returns and lets the user delete one.
''' Load copies the specification and name into labels and calls CaricaMappature. CaricaMappature
''' binds the grid, formats its columns through SettaGriglia and shows the row count. A deletion
''' goes through Stradario and then reloads along the same path, so the grid and the count stay in
''' step.
''' </summary>
Public Class frmEnterpriseStradarioDatiMetriciVisualizzaMappature
    Public IDStrada As String 'ID della strada di cui è richiesta la visualizzazione delle relative mappature
    Public Specifica As String ' Specifica della strada
    Public Denominazione As String 'Denominazione della strada
    Dim mystr As New Stradario
    Private Sub frmEnterpriseStradarioVisualizzaMappature_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblSpecifica.Text = Specifica
        lblDenominazione.Text = Denominazione
        CaricaMappature()
    End Sub
    Public Sub CaricaMappature()
        ' The data source is rebound on every call, so IDStrada must already be set.
        Me.grdDatiMetriciStradario.DataSource = Me.mystr.DatiMetriciCercaMappature(IDStrada)
        ' This must run after binding, because SettaGriglia looks up the bound columns by name.
        SettaGriglia()
        lblDatiMetriciNumeroElementi.Text = grdDatiMetriciStradario.Rows.Count.ToString
    End Sub
    Public Sub SettaGriglia()
        With grdDatiMetriciStradario
            .Columns("IDStrada").HeaderText = "Cod.Strada"
            .Columns("IDStrada").Width = 120
            .Columns("Specifica").HeaderText = "Specifica"
            .Columns("Specifica").Width = 150
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 240
            .Columns("Sugg_Sez").HeaderText = "Sez."
            .Columns("Sugg_Sez").Width = 83
            .Columns("Sugg_Fog").HeaderText = "Fog."
            .Columns("Sugg_Fog").Width = 84
            .Columns("Sugg_Num").HeaderText = "Num."
            .Columns("Sugg_Num").Width = 83
        End With
    End Sub

    Private Sub btnEliminaMappatura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaMappatura.Click

        If Me.grdDatiMetriciStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If
        If MessageBox.Show("Eliminare la mappatura con la strada selezionata?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        ' Only the first selected row is removed, identified by the value in its IDStrada cell.
        mystr.DatiMetriciEliminaMappatura(grdDatiMetriciStradario.SelectedRows(0).Cells("IDStrada").Value.ToString)
        CaricaMappature()
    End Sub

End Class
