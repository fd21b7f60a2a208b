''' <summary>
''' Maps a street of the Catasto register onto another one (the way frmEnterpriseStradarioDatiMetriciMappaCon
''' does for the measurement data). The caller sets IDStrada, Specifica, Denominazione and CodStrada before
''' showing the form.
''' </summary>
Public Class frmEnterpriseStradarioCatastoMappaCon
    ''' <summary>
    ''' IDStrada and Denominazione also seed the similarity search run when the form is shown.
    ''' IDStrada is the first street btnMappa_Click remaps. Specifica and CodStrada are only
    ''' displayed.
    ''' </summary>
    Public IDStrada As String
    Public Specifica As String
    Public Denominazione As String
    Public CodStrada As String
    Private myStr As New Stradario

    Private Sub frmEnterpriseStradarioCatastoMappaCon_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblSpecifica.Text = Specifica
        lblDenominazione.Text = Denominazione
        lblCodStrada.Text = CodStrada
    End Sub

    Private Sub frmEnterpriseStradarioCatastoMappaCon_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The handler is called directly on Shown, after Load has set the labels, so the form
        ' opens already listing the streets similar to Denominazione.
        btnSuggerimenti_Click(btnSuggerimenti, e)
    End Sub

    Private Sub btnRicerca_Click(sender As Object, e As EventArgs) Handles btnRicerca.Click
        ' The checked streets are read before rebinding (IncludiStrada is unbound) and kept in the result.
        Dim lst As List(Of String) = OttieniStradeCheckate()
        ' OttieniFiltriIDIncludere turns the ticked IDs into the comma list this search takes for
        ' streets to include. The Boolean arguments are passed as fixed values.
        grdCatastoStradario.DataSource = myStr.CatastoSisterCercaStradario(txtCatastoFiltroSpecifica.Text, txtCatastoFiltroDenominazione.Text, False, False, OttieniFiltriIDIncludere(lst), True, txtCatastoFiltroSezione.Text, txtCatastoFiltroFoglio.Text, txtCatastoFiltroNumero.Text, txtCatastoFiltroCodStradaEnte.Text, False)
        ' The new binding has lost the unbound ticks, so MostraElenco puts them back from lst.
        MostraElenco(lst)
    End Sub

    Private Sub btnSuggerimenti_Click(sender As Object, e As EventArgs) Handles btnSuggerimenti.Click
        Dim lst As List(Of String) = OttieniStradeCheckate()
        ' The similarity search uses the mapped street's ID and name, and carries ticked rows over
        ' the same way btnRicerca_Click does.
        grdCatastoStradario.DataSource = myStr.CatastoSisterCercaSomiglianze(IDStrada, Denominazione, OttieniFiltriIDIncludere(lst), True)
        MostraElenco(lst)
    End Sub

    ''' <summary>
    ''' Order matters: the columns must be bound before SettaGriglia styles them, the rows must
    ''' exist before the ticks are set, and moving to the default street comes last, on the final
    ''' rows.
    ''' </summary>
    Private Sub MostraElenco(lst As List(Of String))
        SettaGriglia()
        lblCatastoNumeroElementi.Text = grdCatastoStradario.Rows.Count.ToString()
        ImpostaStradeCheckate(lst)
        ScorriPrimaPredefinita()
    End Sub

    Sub SettaGriglia()
        With grdCatastoStradario
            .Columns("Priorita").Visible = False
            .Columns("NumeroSomiglianze").Visible = False
            .Columns("SomiglianzeAzzerateUtente").Visible = False
            .Columns("StradaPredefinita").Visible = False
            ' Columns not in this list stay editable, among them CodStradaEnte and the unbound
            ' IncludiStrada.
            For Each col As String In {"IDStrada", "Specifica", "Denominazione", "NumeroSomiglianze", "SomiglianzeAzzerateUtente", "StradaPredefinita", "Sugg_Sez", "Sugg_Fog", "Sugg_Num", "Sugg_Occorrenze"}
                .Columns(col).ReadOnly = True
            Next
            .Columns("IDStrada").HeaderText = "Cod.Strada"
            .Columns("IDStrada").Width = 70
            .Columns("Denominazione").Width = 235
            .Columns("Sugg_Sez").HeaderText = "Sez"
            .Columns("Sugg_Sez").Width = 50
            .Columns("Sugg_Fog").HeaderText = "Fog"
            .Columns("Sugg_Fog").Width = 50
            .Columns("Sugg_Num").HeaderText = "Num"
            .Columns("Sugg_Num").Width = 50
            .Columns("Sugg_Occorrenze").HeaderText = "N°Occ."
            .Columns("Sugg_Occorrenze").Width = 45
            .Columns("CodStradaEnte").HeaderText = "Cod.StradaEnte"
            .Columns("CodStradaEnte").Width = 85
        End With
    End Sub

    Private Sub btnMappa_Click(sender As Object, e As EventArgs) Handles btnMappa.Click
        If grdCatastoStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If
        If MessageBox.Show("Sostituire il nome corrente, e quelli eventualmenti inclusi con quello della strada selezionata?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

        ' The target ID is read once, so the current street and every ticked one are mapped onto
        ' the same street.
        Dim idScelta As String = grdCatastoStradario.SelectedRows(0).Cells("IDStrada").Value.ToString()
        myStr.CatastoSisterMappaStrade(IDStrada, idScelta)
        For Each str As String In OttieniStradeCheckate()
            myStr.CatastoSisterMappaStrade(str, idScelta)
        Next
        Close()
    End Sub

    Private Sub grdCatastoStradario_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles grdCatastoStradario.RowPostPaint
        ' btnStradaPredefinita_Click reads the toggle back from this colour.
        If grdCatastoStradario.Rows(e.RowIndex).Cells("StradaPredefinita").Value.ToString() = "S" Then
            grdCatastoStradario.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FromArgb(200, 254, 229)
        Else
            grdCatastoStradario.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
        End If
    End Sub

    Private Sub btnStradaPredefinita_Click(sender As Object, e As EventArgs) Handles btnStradaPredefinita.Click
        If grdCatastoStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If
        If MessageBox.Show("Cambiare lo stato di strada predefinita?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub

        Dim riga As DataGridViewRow = grdCatastoStradario.SelectedRows(0)
        myStr.CatastoSisterStradaPredefinitaCambia(riga.Cells("IDStrada").Value.ToString())
        ' The toggle is decided from the row colour, not from the database. The cell value is
        ' changed in step so the next repaint keeps the colour. ToArgb is compared because Color
        ' equality also compares how the colour was named.
        If riga.DefaultCellStyle.BackColor.ToArgb() = Color.FromArgb(200, 254, 229).ToArgb() Then
            riga.DefaultCellStyle.BackColor = Color.White
            riga.Cells("StradaPredefinita").Value = ""
        Else
            riga.DefaultCellStyle.BackColor = Color.FromArgb(200, 254, 229)
            riga.Cells("StradaPredefinita").Value = "S"
        End If
    End Sub

    Sub ImpostaStradeCheckate(ls As List(Of String))
        For Each riga As DataGridViewRow In grdCatastoStradario.Rows
            ' Ticks are written as the string "1", the value OttieniStradeCheckate looks for.
            If ls.Contains(riga.Cells("IDStrada").Value.ToString()) Then riga.Cells("IncludiStrada").Value = "1"
        Next
    End Sub

    Public Function OttieniStradeCheckate() As List(Of String)
        Dim StradeCheckate As New List(Of String)
        For Each riga As DataGridViewRow In grdCatastoStradario.Rows
            ' A row that was never ticked holds Nothing in IncludiStrada, hence the check before
            ' ToString.
            If riga.Cells("IncludiStrada").Value IsNot Nothing AndAlso riga.Cells("IncludiStrada").Value.ToString() = "1" Then
                StradeCheckate.Add(riga.Cells("IDStrada").Value.ToString())
            End If
        Next
        Return StradeCheckate
    End Function

    ''' <summary>The trimmed IDs joined by commas; empty (nothing to include) when there are none.</summary>
    Public Function OttieniFiltriIDIncludere(ls As List(Of String)) As String
        ' For example, " 12" and "34 " give "12,34", and an empty list gives an empty string.
        Return String.Join(",", ls.Select(Function(s) s.Trim()))
    End Function

    Public Sub ScorriPrimaPredefinita()
        ' Only the first row marked "S" becomes current, which scrolls the grid to it. With no
        ' such row, the current cell stays where binding left it.
        For Each riga As DataGridViewRow In grdCatastoStradario.Rows
            If riga.Cells("StradaPredefinita").Value IsNot Nothing AndAlso riga.Cells("StradaPredefinita").Value.ToString() = "S" Then
                grdCatastoStradario.CurrentCell = riga.Cells("IDStrada")
                Exit For
            End If
        Next
    End Sub

    ''' <summary>Editing CodStradaEnte (the only editable bound column) or ticking IncludiStrada saves the code.</summary>
    Private Sub grdCatastoStradario_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles grdCatastoStradario.CellEndEdit
        ' A DBNull code is sent as an empty string, since DBNull.ToString returns one.
        myStr.CatastoAssociaCodiceStradaInterna(grdCatastoStradario.Rows(e.RowIndex).Cells("IDStrada").Value.ToString(), grdCatastoStradario.Rows(e.RowIndex).Cells("CodStradaEnte").Value.ToString())
    End Sub

    ''' <summary>Keeps the grid's default error dialog away.</summary>
    Private Sub grdCatastoStradario_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles grdCatastoStradario.DataError
    End Sub
End Class
