''' <summary>
''' Searches the street register using metric-data filters, shows the matching streets in a grid,
''' and runs actions on the selected row. The actions are toggling the default-street flag, opening
''' the mapping dialogs, deleting computed similarities, exporting to CSV and saving an entity
''' street code typed into the grid. The search button loads the grid and then calls
''' DatiMetriciSettaGriglia, which formats the grid's columns by name. Every row action reads cells
''' by those same column names. The default-street state is kept in two places that must agree: the
''' hidden StradaPredefinita column and the row's background colour, which RowPostPaint rebuilds
''' from that column.
''' </summary>
Public Class frmEnterpriseStradarioBonifica
    ''' <summary>
    ''' The single Stradario instance that every handler uses for queries and updates, so all
    ''' database work on this form goes through it.
    ''' </summary>
    Private WithEvents myStr As New Stradario

    Private Sub frmEnterpriseStradarioBonifica_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' The shortcut keys call the click handlers directly with Nothing arguments, which works
    ''' because those handlers never read sender or e.
    ''' </summary>
    Private Sub frmEnterpriseStradarioBonifica_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F2 : btnDatiMetriciMappaCon_Click(Nothing, Nothing)
            Case Keys.F3 : btnDatiMetriciVisualizzaMappature_Click(Nothing, Nothing)
            Case Keys.F4
            Case Keys.F5 : btnDatiMetriciEliminaSomiglianze_Click(Nothing, Nothing)
        End Select
    End Sub

#Region "Mappatura somiglianze"
    Private Sub btnDatiMetriciMappaSomiglianzeRicerca_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiMetriciMappaSomiglianzeRicerca.Click
        Try
            ' Setting DataSource replaces any earlier result. The empty string and True are fixed
            ' arguments passed on to Stradario, while every other argument comes from a filter
            ' control.
            grdDatiMetriciStradario.DataSource = myStr.DatiMetriciCercaStradario(txtDatiMetriciFiltroSpecifica.Text, txtDatiMetriciFiltroDenominazione.Text, chkDatiMetriciStradeConSomiglianze.Checked, chkDatiMetriciStradeMappature.Checked, "", True, txtDatiMetriciFiltroSezione.Text, txtDatiMetriciFiltroFoglio.Text, txtDatiMetriciFiltroNumero.Text, txtDatiMetriciFiltroCodStradaEnte.Text, chkDatiMetriciConCodStradaEnte.Checked)
            ' This must run after DataSource is assigned, because it looks up columns by name. If
            ' the result lacks one of those columns, the lookup throws and the Catch below reports
            ' it.
            DatiMetriciSettaGriglia()

            lblDatiMetriciNumeroElementi.Text = grdDatiMetriciStradario.Rows.Count.ToString
        Catch ex As Exception
            ' Any failure in the search or the grid setup ends here, and the grid may already hold
            ' the new data source.
            MessageBox.Show("Errore durante l'esecuzione: " & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnDatiMetriciEsportaCsv_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiMetriciEsportaCsv.Click
        Dim myFrmExp As New frmEsportCSV
        ' The export dialog receives the grid control itself rather than a separate data table.
        myFrmExp.DatiExport = grdDatiMetriciStradario
        myFrmExp.ShowDialog()
    End Sub

    ''' <summary>
    ''' The flag is changed in the database first, and the grid row is then updated locally instead
    ''' of being searched again. Its previous state is read from the row colour, compared through
    ''' ToArgb so that only the colour values are compared. The colour and the hidden column are
    ''' changed together; if only the colour changed, RowPostPaint would repaint the row from the
    ''' old hidden value.
    ''' </summary>
    Private Sub btnDatiMetriciCambiaPredefinita_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiMetriciCambiaPredefinita.Click
        If grdDatiMetriciStradario.SelectedRows.Count = 0 Then MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK) : Exit Sub

        If MessageBox.Show("Cambiare lo stato di strada predefinita?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        ' Chiamo la procedura che inverte lo stato di strada predefinita su database
        myStr.DatiMetriciStradaPredefinitaCambia(grdDatiMetriciStradario.SelectedRows(0).Cells("IDStrada").Value.ToString)

        ' Inverto lo stato di strada predefinita sul datagrid
        ' Verifico dal colore della riga se la strada era predefinita prima del cambiamento
        If grdDatiMetriciStradario.SelectedRows(0).DefaultCellStyle.BackColor.ToArgb = Color.FromArgb(200, 254, 229).ToArgb Then
            ' Non è più predefinita - Quindi ricolorisco la riga (Torna bianca)
            grdDatiMetriciStradario.SelectedRows(0).DefaultCellStyle.BackColor = Color.White
            ' Salvo lo stato di strada predefinita nella colonna nascosta
            grdDatiMetriciStradario.SelectedRows(0).Cells("StradaPredefinita").Value = ""
        Else
            ' E' diventata predefinita - Quindi ricolorisco la riga (verde chiaro)
            grdDatiMetriciStradario.SelectedRows(0).DefaultCellStyle.BackColor = Color.FromArgb(200, 254, 229)
            ' Salvo lo stato di strada predefinita nella colonna nascosta
            grdDatiMetriciStradario.SelectedRows(0).Cells("StradaPredefinita").Value = "S"
        End If
    End Sub

    ''' <summary>
    ''' Passes four values from the selected row into the modal mapping dialog. The grid is not
    ''' reloaded after the dialog closes.
    ''' </summary>
    Private Sub btnDatiMetriciMappaCon_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiMetriciMappaCon.Click
        If grdDatiMetriciStradario.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK)
            Exit Sub
        End If

        Dim myFrmMappaCon As New frmEnterpriseStradarioDatiMetriciMappaCon
        myFrmMappaCon.IDStrada = grdDatiMetriciStradario.SelectedRows(0).Cells("IDStrada").Value.ToString
        myFrmMappaCon.Specifica = grdDatiMetriciStradario.SelectedRows(0).Cells("Specifica").Value.ToString
        myFrmMappaCon.Denominazione = grdDatiMetriciStradario.SelectedRows(0).Cells("Denominazione").Value.ToString
        myFrmMappaCon.CodStrada = grdDatiMetriciStradario.SelectedRows(0).Cells("CodStradaEnte").Value.ToString
        myFrmMappaCon.ShowDialog()
    End Sub

    ''' <summary>
    ''' Works the same way as the mapping dialog, but without the entity street code.
    ''' </summary>
    Private Sub btnDatiMetriciVisualizzaMappature_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiMetriciVisualizzaMappature.Click
        If grdDatiMetriciStradario.SelectedRows.Count = 0 Then MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK) : Exit Sub

        Dim myFrmVisMappature As New frmEnterpriseStradarioDatiMetriciVisualizzaMappature
        myFrmVisMappature.IDStrada = grdDatiMetriciStradario.SelectedRows(0).Cells("IDStrada").Value.ToString
        myFrmVisMappature.Specifica = grdDatiMetriciStradario.SelectedRows(0).Cells("Specifica").Value.ToString
        myFrmVisMappature.Denominazione = grdDatiMetriciStradario.SelectedRows(0).Cells("Denominazione").Value.ToString
        myFrmVisMappature.ShowDialog()
    End Sub

    ''' <summary>
    ''' After the deletion the grid is not searched again, so NumeroSomiglianze keeps its old value
    ''' until the next search.
    ''' </summary>
    Private Sub btnDatiMetriciEliminaSomiglianze_Click(sender As System.Object, e As System.EventArgs) Handles btnDatiMetriciEliminaSomiglianze.Click
        If grdDatiMetriciStradario.SelectedRows.Count = 0 Then MessageBox.Show("Selezionare una strada dall'elenco", "Attenzione", MessageBoxButtons.OK) : Exit Sub

        If MessageBox.Show("Eliminare le somiglianze calcolate per la strada selezionata?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        myStr.DatiMetriciEliminaSomiglianzeStrada(grdDatiMetriciStradario.SelectedRows(0).Cells("IDStrada").Value.ToString)
    End Sub

    ''' <summary>
    ''' Opens the initialisation dialog modally. The grid is not reloaded after it closes.
    ''' </summary>
    Private Sub tlsmnDatiMetriciInizializzaStradario_Click(sender As System.Object, e As System.EventArgs) Handles tlsmnDatiMetriciInizializzaStradario.Click
        Dim myFrmDatiMetriciInizializza As New frmEnterpriseStradarioDatiMetriciInizializza
        myFrmDatiMetriciInizializza.ShowDialog()
    End Sub

    ''' <summary>
    ''' Every column is first made read-only, and CodStradaEnte is then made editable again. As a
    ''' result, CellEndEdit can only follow an edit of that one column.
    ''' </summary>
    Public Sub DatiMetriciSettaGriglia()
        ' Rendo le colonne della griglia (readonly)
        For Each c As DataGridViewColumn In grdDatiMetriciStradario.Columns
            c.ReadOnly = True
        Next
        With grdDatiMetriciStradario
            ' Hidden columns such as this one stay in the grid, so their values can still be read
            ' from code.
            .Columns("Priorita").Visible = False
            ' Codice strada
            .Columns("IDStrada").HeaderText = "Cod.Strada"
            .Columns("IDStrada").Width = 95
            ' Specifica
            .Columns("Specifica").HeaderText = "Specifica"
            .Columns("Specifica").Width = 97
            ' Denominazione
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 300
            ' Numero somiglianze
            .Columns("NumeroSomiglianze").HeaderText = "N°Somiglianze"
            .Columns("NumeroSomiglianze").Width = 80
            ' Somiglianze azzerate dall'utente
            .Columns("SomiglianzeAzzerateUtente").HeaderText = "Som.azz.utente"
            .Columns("SomiglianzeAzzerateUtente").Width = 85
            ' Suggerimento Sezione,Foglio, Numero
            .Columns("Sugg_Sez").HeaderText = "Sezione"
            .Columns("Sugg_Sez").Width = 55
            .Columns("Sugg_Fog").HeaderText = "Foglio"
            .Columns("Sugg_Fog").Width = 55
            .Columns("Sugg_Num").HeaderText = "Numero"
            .Columns("Sugg_Num").Width = 55
            ' Stays hidden like Priorita.
            .Columns("Sugg_Occorrenze").Visible = False
            ' Strada predefinita
            .Columns("StradaPredefinita").Visible = False
            ' CodStrada contabile ente
            .Columns("CodStradaEnte").HeaderText = "Cod.StradaEnte"
            .Columns("CodStradaEnte").Width = 85
            ' Runs after the read-only loop, so this remains the only editable column.
            .Columns("CodStradaEnte").ReadOnly = False
        End With
    End Sub

    Private Sub grdDatiMetriciStradario_CellBeginEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles grdDatiMetriciStradario.CellBeginEdit

    End Sub

    ''' <summary>
    ''' Saves on every finished edit, even when the value did not change, using the IDStrada cell of
    ''' the same row.
    ''' </summary>
    Private Sub grdDatiMetriciStradario_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdDatiMetriciStradario.CellEndEdit
        ' Associo il cod.strada dell'ente inserito alla strada
        myStr.DatiMetriciAssociaCodiceStradaInterna(grdDatiMetriciStradario.Rows(e.RowIndex).Cells("IDStrada").Value.ToString, grdDatiMetriciStradario.Rows(e.RowIndex).Cells("CodStradaEnte").Value.ToString)
    End Sub

    ''' <summary>
    ''' Because the event is handled, the grid's built-in error dialog is not shown for values its
    ''' column type cannot accept.
    ''' </summary>
    Private Sub grdDatiMetriciStradario_DataError(sender As Object, e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdDatiMetriciStradario.DataError
        ' Permetto di digitare lettere al posto dei numeri
    End Sub


    ''' <summary>
    ''' Runs each time a row is painted, so rows coloured after a new search, a sort or a scroll
    ''' always match the hidden StradaPredefinita column.
    ''' </summary>
    Private Sub grdDatiMetriciStradario_RowPostPaint(sender As Object, e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles grdDatiMetriciStradario.RowPostPaint
        ' Verifico se la strada è PREDEFINITA 
        ' Se LO E' coloro la riga di verde
        If grdDatiMetriciStradario.Rows(e.RowIndex).Cells("StradaPredefinita").Value.ToString = "S" Then
            grdDatiMetriciStradario.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.FromArgb(200, 254, 229)
        Else
            grdDatiMetriciStradario.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.White
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opens the finalisation dialog modally, with no reload of the grid afterwards.
    ''' </summary>
    Private Sub tlsmnDatiMetriciFinalizzaStradario_Click(sender As System.Object, e As System.EventArgs) Handles tlsmnDatiMetriciFinalizzaStradario.Click
        Dim myFrmDatiMetriciFinalizza As New frmEnterpriseStradarioDatiMetriciFinalizza
        myFrmDatiMetriciFinalizza.ShowDialog()
    End Sub
End Class
