''' <summary>
''' Lets the user pick another street to map the street passed in by the caller onto, and optionally
''' other streets too, and lets the user toggle a street's preferred status or edit its external
''' code. The caller sets the public fields before showing the form. Load copies them into labels,
''' and Shown fills the grid with the suggestion search. Both searches read the check marks in the
''' IncludiStrada column before rebinding the grid and put them back afterwards, so the marks
''' survive a new search. The map button applies the mapping for the caller's street and every
''' checked street, then closes the form.
''' </summary>
Public Class frmEnterpriseStradarioDatiMetriciMappaCon
    ''' <summary>
    ''' Read only in Load, Shown and the mapping handlers, so values assigned after the form has
    ''' loaded never reach the labels.
    ''' </summary>
    Public IDStrada As String
    Public Specifica As String
    Public Denominazione As String
    Public CodStrada As String
    ''' <summary>
    ''' The single Stradario instance behind every query and update on this form.
    ''' </summary>
    Private myStr As New Stradario

    Private Sub frmEnterpriseStradarioMappaCon_Load(sender As Object, e As EventArgs) Handles Me.Load
        lblSpecifica.Text = Specifica
        lblDenominazione.Text = Denominazione
        lblCodStrada.Text = CodStrada


    End Sub

    Private Sub frmEnterpriseStradarioMappaCon_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Shown runs after Load, so the labels are already filled when the suggestion search
        ' builds the initial list.
        btnSuggerimenti_Click(btnSuggerimenti, e)
    End Sub

    Private Sub btnRicerca_Click(sender As Object, e As EventArgs) Handles btnRicerca.Click
        Dim lst As New List(Of String)

        ' Checked IDs are captured before DataSource is replaced so ImpostaStradeCheckate can
        ' restore them on the new rows.
        lst = OttieniStradeCheckate()

        ' The included IDs go in as a comma list, or "-1" when nothing is checked.
        grdDatiMetriciStradario.DataSource = myStr.DatiMetriciCercaStradario(txtDatiMetriciFiltroSpecifica.Text, txtDatiMetriciFiltroDenominazione.Text, False, False, OttieniFiltriIDIncludere(lst), True, txtDatiMetriciFiltroSezione.Text, txtDatiMetriciFiltroFoglio.Text, txtDatiMetriciFiltroNumero.Text, txtDatiMetriciFiltroCodStradaEnte.Text, False)
        SettaGriglia()

        lblDatiMetriciNumeroElementi.Text = grdDatiMetriciStradario.Rows.Count.ToString()

        ImpostaStradeCheckate(lst)
        ' Moves the current cell to the first preferred street in the new results.
        ScorriPrimaPredefinita()
    End Sub

    Private Sub btnSuggerimenti_Click(sender As Object, e As EventArgs) Handles btnSuggerimenti.Click
        Dim lst As New List(Of String)
        lst = OttieniStradeCheckate()

        ' Searches from the caller's street (IDStrada and Denominazione), not from the filter text
        ' boxes.
        grdDatiMetriciStradario.DataSource = myStr.DatiMetriciCercaSomiglianze(IDStrada, Denominazione, OttieniFiltriIDIncludere(lst), True)

        SettaGriglia()

        lblDatiMetriciNumeroElementi.Text = grdDatiMetriciStradario.Rows.Count.ToString()

        ImpostaStradeCheckate(lst)
        ScorriPrimaPredefinita()
    End Sub

    ''' <summary>
    ''' Each indexed column must exist in the bound data, or the lookup by name throws.
    ''' CodStradaEnte is the only column here left editable, and edits to it are saved through
    ''' CellEndEdit.
    ''' </summary>
    Sub SettaGriglia()
        With grdDatiMetriciStradario
            .Columns("Priorita").Visible = False


            .Columns("IDStrada").HeaderText = "Cod.Strada"
            .Columns("IDStrada").Width = 70
            .Columns("IDStrada").ReadOnly = True

            .Columns("Specifica").HeaderText = "Specifica"
            .Columns("Specifica").Width = 100
            .Columns("Specifica").ReadOnly = True

            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 235
            .Columns("Denominazione").ReadOnly = True

            .Columns("NumeroSomiglianze").Visible = False
            .Columns("NumeroSomiglianze").ReadOnly = True
            .Columns("SomiglianzeAzzerateUtente").Visible = False
            .Columns("SomiglianzeAzzerateUtente").ReadOnly = True
            .Columns("StradaPredefinita").Visible = False
            .Columns("StradaPredefinita").ReadOnly = True

            .Columns("Sugg_Sez").HeaderText = "Sez"
            .Columns("Sugg_Sez").Width = 50
            .Columns("Sugg_Sez").ReadOnly = True

            .Columns("Sugg_Fog").HeaderText = "Fog"
            .Columns("Sugg_Fog").Width = 50
            .Columns("Sugg_Fog").ReadOnly = True

            .Columns("Sugg_Num").HeaderText = "Num"
            .Columns("Sugg_Num").Width = 50
            .Columns("Sugg_Num").ReadOnly = True

            .Columns("Sugg_Occorrenze").HeaderText = "N°Occ."
            .Columns("Sugg_Occorrenze").Width = 45
            .Columns("Sugg_Occorrenze").ReadOnly = True

            .Columns("CodStradaEnte").HeaderText = "Cod.StradaEnte"
            .Columns("CodStradaEnte").Width = 85

        End With

    End Sub

    Private Sub btnMappa_Click(sender As Object, e As EventArgs) Handles btnMappa.Click

        'Verifico se c'è una strada selezionata
        If grdDatiMetriciStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If

        ' Confirmation comes after the selection check, so answering No changes nothing.
        If MessageBox.Show("Sostituire il nome corrente, e quelli eventualmenti inclusi con quello della strada selezionata?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Mappa la strada principale
        myStr.DatiMetriciMappaStrade(IDStrada, grdDatiMetriciStradario.SelectedRows(0).Cells("IDStrada").Value.ToString())

        ' The check marks are read at click time, and each checked street is mapped to the same
        ' selected IDStrada as the caller's street.
        For Each str As String In OttieniStradeCheckate()
            myStr.DatiMetriciMappaStrade(str, grdDatiMetriciStradario.SelectedRows(0).Cells("IDStrada").Value.ToString())
        Next

        ' The form closes without refreshing the grid, so the caller has to reload any list it
        ' shows.
        Close()

    End Sub

    Private Sub grdCatastoStradario_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles grdDatiMetriciStradario.RowPostPaint
        ' Row colour follows the StradaPredefinita cell on every repaint, so changing that cell is
        ' enough to keep the colour.
        If grdDatiMetriciStradario.Rows(e.RowIndex).Cells("StradaPredefinita").Value.ToString() = "S" Then
            grdDatiMetriciStradario.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FromArgb(200, 254, 229)
        Else
            grdDatiMetriciStradario.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
        End If

    End Sub

    Private Sub btnStradaPredefinita_Click(sender As Object, e As EventArgs) Handles btnStradaPredefinita.Click
        If grdDatiMetriciStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If

        If MessageBox.Show("Cambiare lo stato di strada predefinita?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        myStr.DatiMetriciStradaPredefinitaCambia(grdDatiMetriciStradario.SelectedRows(0).Cells("IDStrada").Value.ToString())
        ' The current state is taken from the row colour, not the cell. ToArgb is compared because
        ' Color equality also weighs how the colour was created, not just its ARGB value.
        If grdDatiMetriciStradario.SelectedRows(0).DefaultCellStyle.BackColor.ToArgb() = Color.FromArgb(200, 254, 229).ToArgb() Then
            grdDatiMetriciStradario.SelectedRows(0).DefaultCellStyle.BackColor = Color.White
            ' The cell is updated locally so repaints and ScorriPrimaPredefinita match the toggled
            ' state without a new query.
            grdDatiMetriciStradario.SelectedRows(0).Cells("StradaPredefinita").Value = ""
        Else
            grdDatiMetriciStradario.SelectedRows(0).DefaultCellStyle.BackColor = Color.FromArgb(200, 254, 229)
            grdDatiMetriciStradario.SelectedRows(0).Cells("StradaPredefinita").Value = "S"
        End If

    End Sub

    ''' <summary>
    ''' Marks "1" on each row whose IDStrada is in the list. IDs that are no longer in the results
    ''' are dropped without notice.
    ''' </summary>
    Sub ImpostaStradeCheckate(ls As List(Of String))

        For Each str As String In ls
            For Each riga As DataGridViewRow In grdDatiMetriciStradario.Rows
                If riga.Cells("IDStrada").Value.ToString() = str Then
                    riga.Cells("IncludiStrada").Value = "1"
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Only cells whose value renders as exactly "1" count. Empty cells (Nothing) are skipped.
    ''' </summary>
    Public Function OttieniStradeCheckate() As List(Of String)
        Dim StradeCheckate = New List(Of String)

        For Each riga As DataGridViewRow In grdDatiMetriciStradario.Rows
            If Not (riga.Cells("IncludiStrada").Value Is Nothing) Then
                If riga.Cells("IncludiStrada").Value.ToString() = "1" Then
                    StradeCheckate.Add(riga.Cells("IDStrada").Value.ToString())
                End If
            End If
        Next

        Return StradeCheckate
    End Function

    ''' <summary>
    ''' Example: {"12 ", "7"} builds "12,7," and the trailing comma is cut, giving "12,7". An empty
    ''' list gives "-1".
    ''' </summary>
    Public Function OttieniFiltriIDIncludere(ls As List(Of String))
        Dim valString As String = ""

        For i As Integer = 0 To ls.Count - 1
            valString += ls.Item(i).Trim() & ","
        Next

        ' A non-empty list always leaves at least one comma, so only an empty list reaches the
        ' "-1" branch.
        If valString.Trim() = "" Then
            valString = "-1"
        Else
            valString = valString.Substring(0, valString.Length - 1)
        End If

        Return valString
    End Function

    Public Sub ScorriPrimaPredefinita()

        For Each riga As DataGridViewRow In grdDatiMetriciStradario.Rows
            If Not (riga.Cells("StradaPredefinita").Value Is Nothing) Then
                If riga.Cells("StradaPredefinita").Value.ToString() = "S" Then
                    ' Setting CurrentCell selects the row and scrolls it into view. The loop stops
                    ' at the first match.
                    grdDatiMetriciStradario.CurrentCell = riga.Cells("IDStrada")
                    Exit For
                End If
            End If
        Next

    End Sub

    Private Sub grdCatastoStradario_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdDatiMetriciStradario.CellEndEdit
        ' Runs after an edit in any column, and each time sends the row's current CodStradaEnte
        ' with its IDStrada.
        myStr.DatiMetriciAssociaCodiceStradaInterna(grdDatiMetriciStradario.Rows(e.RowIndex).Cells("IDStrada").Value.ToString(), grdDatiMetriciStradario.Rows(e.RowIndex).Cells("CodStradaEnte").Value.ToString())
    End Sub

    Private Sub grdCatastoStradario_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles grdDatiMetriciStradario.CellBeginEdit

    End Sub

    ''' <summary>
    ''' Having a handler here stops the grid from showing its default error dialog, so data errors
    ''' pass silently.
    ''' </summary>
    Private Sub grdCatastoStradario_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles grdDatiMetriciStradario.DataError

    End Sub
End Class
