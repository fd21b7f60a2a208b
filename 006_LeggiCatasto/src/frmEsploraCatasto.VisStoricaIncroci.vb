''' <summary>
''' Handlers of the result grids' historical-view buttons and of the Docfa / floor-plan "SI" cells.
''' </summary>
Partial Public Class frmEsploraCatasto

    Private Sub btnRFVisStorica_Click(sender As Object, e As EventArgs) Handles btnRFVisStorica.Click
        ApriVisualizzazioneStorica(grdRFFabbricati, Catasto.TipoImmobile.Fabbricato)
    End Sub

    Private Sub btnRIFVisStorica_Click(sender As Object, e As EventArgs) Handles btnRIFVisStorica.Click
        ApriVisualizzazioneStorica(grdRIElencoImmobiliFabbricati, Catasto.TipoImmobile.Fabbricato)
    End Sub

    Private Sub btnRTVisStorica_Click(sender As Object, e As EventArgs) Handles btnRTVisStorica.Click
        ApriVisualizzazioneStorica(grdRTTerreno, Catasto.TipoImmobile.Terreno)
    End Sub

    Private Sub btnRITVisStorica_Click(sender As Object, e As EventArgs) Handles btnRITVisStorica.Click
        ApriVisualizzazioneStorica(grdRIElencoImmobiliTerreni, Catasto.TipoImmobile.Terreno)
    End Sub

    ''' <summary>
    ''' History of the selected building or parcel across the imported supplies. Buildings carry
    ''' SezioneUrbana, land Sezione; the owner's land grid has no section, which stays empty.
    ''' </summary>
    Private Sub ApriVisualizzazioneStorica(griglia As DataGridView, tipo As Catasto.TipoImmobile)
        If griglia.SelectedRows.Count = 0 Then Return
        Dim r As DataGridViewRow = griglia.SelectedRows(0)
        Dim f As New frmVisualizzazioneStoricaCatastoGestionaleICI
        If f.CaricaDettagli(ValoreColonna(r, "SezioneUrbana", "Sezione"), r.Cells("Foglio").Value.ToString, r.Cells("Numero").Value.ToString, r.Cells("Subalterno").Value.ToString, tipo) Then
            f.ShowDialog()
        End If
    End Sub

    Private Shared Function ValoreColonna(r As DataGridViewRow, ParamArray colonne() As String) As String
        For Each c As String In colonne
            If r.DataGridView.Columns.Contains(c) Then Return r.Cells(c).Value.ToString
        Next
        Return ""
    End Function

    ''' <summary>
    ''' A click on a Docfa or floor-plan cell that reads "SI" (a button cell set by
    ''' SettaPulsanteColoriIncroci) opens the Docfa filings or the floor plans of that property.
    ''' </summary>
    Private Sub grdIncroci_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdRFFabbricati.CellClick, grdRTTerreno.CellClick, grdRIElencoImmobiliFabbricati.CellClick, grdRIElencoImmobiliTerreni.CellClick
        Dim griglia As DataGridView = CType(sender, DataGridView)
        If e.RowIndex = -1 OrElse e.ColumnIndex = -1 Then Exit Sub
        Dim colonna As String = griglia.Columns(e.ColumnIndex).Name
        If colonna <> "IncrociaDocfa" AndAlso colonna <> "IncrociaPlanimetria" Then Exit Sub
        Dim r As DataGridViewRow = griglia.Rows(e.RowIndex)
        If r.Cells(colonna).Value.ToString <> "SI" Then Exit Sub
        Dim sezione As String = ValoreColonna(r, "SezioneUrbana")
        If colonna = "IncrociaDocfa" Then
            Dim f As New frmDocfa
            f.lblSezione.Text = sezione
            f.lblFoglio.Text = r.Cells("Foglio").Value.ToString
            f.lblNumero.Text = r.Cells("Numero").Value.ToString
            f.lblDenominatore.Text = ""
            f.lblSubalterno.Text = r.Cells("Subalterno").Value.ToString
            f.ShowDialog()
        Else
            Dim f As New frmPlanimetrie
            f.lblSezione.Text = sezione
            f.lblFoglio.Text = r.Cells("Foglio").Value.ToString
            f.lblNumero.Text = r.Cells("Numero").Value.ToString
            f.lblDenominatore.Text = ""
            f.lblSubalterno.Text = r.Cells("Subalterno").Value.ToString
            f.ShowDialog()
        End If
    End Sub

    Private Sub grdIncroci_Sorted(sender As Object, e As EventArgs) Handles grdRFFabbricati.Sorted, grdRTTerreno.Sorted, grdRIElencoImmobiliFabbricati.Sorted, grdRIElencoImmobiliTerreni.Sorted
        ' Sorting a bound grid rebuilds its rows, losing the button cells and colours.
        SettaPulsanteColoriIncroci(CType(sender, DataGridView))
    End Sub

End Class
