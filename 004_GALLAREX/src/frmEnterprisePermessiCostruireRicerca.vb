''' <summary>
''' Searches building-permit records against a set of filter fields, shows the matches in a grid and
''' loads the full record of the selected row into a detail tab. Every query goes through
''' PermessiCostruire.Ricerca, whose positional arguments are, in order, the select list, the sort
''' columns, a record ID and then the filter values. Load opens the database connection and fills
''' the subject-type filter. The search button runs Cerca and then SettaGriglia. Opening the detail
''' tab, by clicking it or through the detail button, requires a selected grid row. CaricaDettaglio
''' then re-queries that row by the hidden IDPermessoUT column. The grid also feeds an HTML print
''' view and a cross-search form.
''' </summary>
Public Class frmEnterprisePermessiCostruireRicerca

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi2.Click, btnChiudi.Click
        Close()
    End Sub

    Private Sub frmUtenzeElettricheRicerca_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The connection has to exist before the query below, and before any later search, since
        ' every Ricerca call in this form relies on it.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        ' The same Ricerca is used here with DISTINCT on a single column, sorted by that column
        ' and with every filter empty, so the subject-type list holds each description once.
        Fn.ComboRiempi(cmbFiltroTipoSoggetto, PermessiCostruire.Ricerca("DISTINCT M1_TAB_DES", "M1_TAB_DES", "", "", "", "", "", "", "", "", "", "", "", "", "", ""), "M1_TAB_DES", "M1_TAB_DES", True, True)
    End Sub

    ''' <summary>
    ''' It has no checks and returns True every time, so btnRicerca_Click always runs the search.
    ''' </summary>
    Public Function ControllaFiltri() As Boolean

        Return True

    End Function

    ''' <summary>
    ''' Each column name here must match a column or alias produced by the select list in Cerca,
    ''' such as FPR_DAT_INI or Indirizzo. A name that is absent makes Columns return Nothing, and
    ''' the property access then throws.
    ''' </summary>
    Sub SettaGriglia()
        With grdPermessiCostruire
            ' The column is hidden but must stay in the grid, because CaricaDettaglio reads the
            ' selected row's ID from it.
            .Columns("IDPermessoUT").Visible = False
            .Columns("PR_COD_PRAT").HeaderText = "Cod.Prat."
            .Columns("PR_COD_PRAT").Width = 50
            .Columns("PR_PRAT_DESC").HeaderText = "Descrizione"
            .Columns("PR_PRAT_DESC").Width = 85
            .Columns("FPR_DAT_INI").HeaderText = "DataInizio"
            .Columns("FPR_DAT_INI").Width = 55
            .Columns("FPR_DAT_FIN").HeaderText = "DataFine"
            .Columns("FPR_DAT_FIN").Width = 55
            .Columns("M1_TAB_DES").HeaderText = "TipoSoggetto"
            .Columns("M1_TAB_DES").Width = 90
            .Columns("M1_MAST_CODFIS").HeaderText = "Cod.Fiscale/P.IVA"
            .Columns("M1_MAST_CODFIS").Width = 110
            .Columns("NOMINATIVO").HeaderText = "Nominativo"
            .Columns("NOMINATIVO").Width = 135
            .Columns("Indirizzo").HeaderText = "Indirizzo"
            .Columns("Indirizzo").Width = 125

            .Columns("M1_COD_SEZ").HeaderText = "Sez."
            .Columns("M1_COD_SEZ").Width = 55
            .Columns("M1_COD_FG").HeaderText = "Fog."
            .Columns("M1_COD_FG").Width = 55
            .Columns("M1_COD_PART").HeaderText = "Num."
            .Columns("M1_COD_PART").Width = 55
            .Columns("M1_COD_SUB").HeaderText = "Sub."
            .Columns("M1_COD_SUB").Width = 55


        End With
    End Sub

    Public Sub Cerca()
        ' The filter arguments are positional, so their order must not change: tax code, name,
        ' address, file code, subject type, section, sheet, number, subunit, then the four start
        ' and end date bounds. The third argument, the record ID, stays empty so the filters
        ' decide the result. The sort includes M1_COD_BARRA even though that column is not
        ' selected.
        Fn.GrigliaRiempi(grdPermessiCostruire, PermessiCostruire.Ricerca("IDPermessoUT,PR_COD_PRAT,PR_PRAT_DESC," & Dichiarazioni.DB.fDateR("PR_DAT_INI") & " AS FPR_DAT_INI," & Dichiarazioni.DB.fDateR("PR_DAT_FIN") & " AS FPR_DAT_FIN" & ",M1_TAB_DES,M1_MAST_CODFIS,NOMINATIVO" & "," & Dichiarazioni.DB.Concat("DES_VIA", "' '", "NUMERO") & " AS Indirizzo,M1_COD_SEZ,M1_COD_FG,M1_COD_PART,M1_COD_SUB ", "PR_COD_PRAT,M1_COD_SEZ,M1_COD_FG,M1_COD_BARRA,M1_COD_SUB ", "", txtFiltroCodiceFiscale.Text, txtFiltroDenominazione.Text, txtFiltroIndirizzo.Text, txtFiltroCodPratica.Text, Fn.ComboOttieniValore(cmbFiltroTipoSoggetto), txtFiltroSez.Text, txtFiltroFoglio.Text, txtFiltroNumero.Text, txtFiltroSubalterno.Text, txtFiltroDataInizioDal.Text, txtFiltroDataInizioAl.Text, txtFiltroDataFineDal.Text, txtFiltroDataFineAl.Text))
        SettaGriglia()
        ' The count is read after the grid is filled, so it reflects the rows the grid holds.
        lblNumeroElementiVisualizzati.Text = grdPermessiCostruire.Rows.Count.ToString

    End Sub

    Public Sub CaricaDettaglio()
        ' Clearing first means that a failed lookup leaves empty boxes instead of the previous
        ' record's values.
        SvuotaDettaglio()
        ' Only the record ID is passed, in the third position, with "*" and no filters, so every
        ' column of that record is returned. Only the first returned row is shown.
        Dim DettaglioTemp As DataTable = PermessiCostruire.Ricerca("*", "", grdPermessiCostruire.SelectedRows(0).Cells("IDPermessoUT").Value.ToString, "", "", "", "", "", "", "", "", "", "", "", "", "")
        If DettaglioTemp.Rows.Count > 0 Then
            txtPR_COD_PRAT.Text = DettaglioTemp.Rows(0).Item("PR_COD_PRAT").ToString
            txtPR_PRAT_NUM1.Text = DettaglioTemp.Rows(0).Item("PR_PRAT_NUM1").ToString
            txtPR_PRAT_NUM2.Text = DettaglioTemp.Rows(0).Item("PR_PRAT_NUM2").ToString
            txtPR_PRAT_NUM3.Text = DettaglioTemp.Rows(0).Item("PR_PRAT_NUM3").ToString
            txtPR_PRAT_DESC.Text = DettaglioTemp.Rows(0).Item("PR_PRAT_DESC").ToString
            ' Dates are shown with the default ToString, not with the fDateR formatting used for
            ' the grid columns. A DBNull value becomes an empty string.
            txtPR_DAT_INI.Text = DettaglioTemp.Rows(0).Item("PR_DAT_INI").ToString
            txtPR_DAT_FIN.Text = DettaglioTemp.Rows(0).Item("PR_DAT_FIN").ToString
            txtM1_MAST_COD.Text = DettaglioTemp.Rows(0).Item("M1_MAST_COD").ToString
            txtGI_COD_TIT.Text = DettaglioTemp.Rows(0).Item("GI_COD_TIT").ToString
            txtM1_TAB_DES.Text = DettaglioTemp.Rows(0).Item("M1_TAB_DES").ToString
            txtNOMINATIVO.Text = DettaglioTemp.Rows(0).Item("NOMINATIVO").ToString
            txtM1_MAST_CODFIS.Text = DettaglioTemp.Rows(0).Item("M1_MAST_CODFIS").ToString
            txtM1_COD_OBJ.Text = DettaglioTemp.Rows(0).Item("M1_COD_OBJ").ToString
            txtM1_COD_CLA.Text = DettaglioTemp.Rows(0).Item("M1_COD_CLA").ToString
            txtDES_VIA.Text = DettaglioTemp.Rows(0).Item("DES_VIA").ToString
            txtNUMERO.Text = DettaglioTemp.Rows(0).Item("NUMERO").ToString
            txtBIS.Text = DettaglioTemp.Rows(0).Item("BIS").ToString
            txtSCALA.Text = DettaglioTemp.Rows(0).Item("SCALA").ToString
            txtPiano.Text = DettaglioTemp.Rows(0).Item("Piano").ToString
            txtInterno.Text = DettaglioTemp.Rows(0).Item("Interno").ToString
            txtM1_TIPO_CAT.Text = DettaglioTemp.Rows(0).Item("M1_TIPO_CAT").ToString
            txtM1_COD_SEZ.Text = DettaglioTemp.Rows(0).Item("M1_COD_SEZ").ToString
            txtM1_COD_FG.Text = DettaglioTemp.Rows(0).Item("M1_COD_FG").ToString
            txtM1_COD_PART.Text = DettaglioTemp.Rows(0).Item("M1_COD_PART").ToString
            txtM1_COD_BARRA.Text = DettaglioTemp.Rows(0).Item("M1_COD_BARRA").ToString
            txtM1_COD_SUB.Text = DettaglioTemp.Rows(0).Item("M1_COD_SUB").ToString
        Else
            MessageBox.Show("Impossibile caricare il dettaglio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub

    Private Sub btnRicerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicerca.Click
        If ControllaFiltri() Then

            ' The panel is shown before Cerca and hidden after the Try block. Because exceptions
            ' are caught and shown as a message, the panel is hidden whether or not the search
            ' fails.
            CaricamentoMostra()
            Try
                Cerca()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            CaricamentoNascondi()

        End If
    End Sub

    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting

        ' Index 1 is the detail tab. Cancelling the event keeps the current tab when no row is
        ' selected. Otherwise the detail is reloaded every time the tab is entered.
        If e.TabPageIndex = 1 Then
            If Me.grdPermessiCostruire.SelectedRows.Count = 0 Then
                e.Cancel = True
                MessageBox.Show("Selezionare la riga per cui visualizzare il dettaglio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CaricaDettaglio()
            End If
        End If

    End Sub
    Sub SvuotaDettaglio()
        txtPR_COD_PRAT.Clear()
        txtPR_PRAT_NUM1.Clear()
        txtPR_PRAT_NUM2.Clear()
        txtPR_PRAT_NUM3.Clear()
        txtPR_PRAT_DESC.Clear()
        txtPR_DAT_INI.Clear()
        txtPR_DAT_FIN.Clear()
        txtM1_MAST_COD.Clear()
        txtGI_COD_TIT.Clear()
        txtM1_TAB_DES.Clear()
        txtNOMINATIVO.Clear()
        txtM1_MAST_CODFIS.Clear()
        txtM1_COD_OBJ.Clear()
        txtM1_COD_CLA.Clear()
        txtDES_VIA.Clear()
        txtNUMERO.Clear()
        txtBIS.Clear()
        txtSCALA.Clear()
        txtPiano.Clear()
        txtInterno.Clear()
        txtM1_TIPO_CAT.Clear()
        txtM1_COD_SEZ.Clear()
        txtM1_COD_FG.Clear()
        txtM1_COD_PART.Clear()
        txtM1_COD_BARRA.Clear()
        txtM1_COD_SUB.Clear()
    End Sub

    Private Sub btnVisualizzaDettaglio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizzaDettaglio.Click
        ' Setting SelectedIndex raises Selecting, so the button goes through the same selection
        ' check and detail load as a click on the tab.
        TabControl1.SelectedIndex = 1
    End Sub
    Public Sub CaricamentoMostra()

        ' Cerca runs on the UI thread and blocks it. Refresh and Update force the panel to paint
        ' now, because otherwise it would not appear until the search has finished.
        pnlCaricamento.Visible = True
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()

    End Sub

    Public Sub CaricamentoNascondi()

        pnlCaricamento.Visible = False

    End Sub

    Private Sub btnStampaGriglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaGriglia.Click
        ' The same fixed file name is used for every export. The value returned by the export call
        ' is what the viewer receives as NomeFile.
        Dim nomefile As String = "predil.html"
        Dim r As String = Fn.EsportaGrigliaHtml(grdPermessiCostruire, nomefile, "Pratiche edilizie", 8)
        Dim frm As New frmStampaHtml
        frm.NomeFile = r
        frm.VisualizzaDocumento()
        ' The viewer is modal and is disposed once it closes, so a new one is created on each
        ' click.
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub btnRicercaIncrociata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicercaIncrociata.Click
        If grdPermessiCostruire.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una riga", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim frm As New frmRicercaIncrociata
            ' The selected row's tax code is copied into both tax-code filter boxes of the
            ' cross-search form before it opens as a modal dialog.
            frm.txtRCFFiltroCodiceFiscalePIVA.Text = grdPermessiCostruire.SelectedRows(0).Cells("M1_MAST_CODFIS").Value.ToString
            frm.txtRDIFiltroCodiceFiscalePIVA.Text = grdPermessiCostruire.SelectedRows(0).Cells("M1_MAST_CODFIS").Value.ToString
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Only the filter inputs are reset. The grid keeps its current results until the next search.
    ''' </summary>
    Private Sub btnSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click
        txtFiltroCodiceFiscale.Clear()
        txtFiltroDenominazione.Clear()
        txtFiltroIndirizzo.Clear()
        txtFiltroCodPratica.Clear()
        ' The empty value resets the subject-type combo to match "no filter", in the same way that
        ' the empty strings passed to Ricerca do.
        Fn.ComboSelezionaValore(cmbFiltroTipoSoggetto, "")
        txtFiltroSez.Clear()
        txtFiltroFoglio.Clear()
        txtFiltroNumero.Clear()
        txtFiltroSubalterno.Clear()
        txtFiltroDataInizioDal.Text = ""
        txtFiltroDataInizioAl.Text = ""
        txtFiltroDataFineDal.Text = ""
        txtFiltroDataFineAl.Text = ""
    End Sub
End Class
