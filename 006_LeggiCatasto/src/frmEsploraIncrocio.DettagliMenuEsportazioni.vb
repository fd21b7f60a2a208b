' Drives the detail area of the crossing form, keyed on the first selected row of grdIncroci,
' which almost every method here reads. Double-clicking a crossing row first checks its cadastral
' identifier, then shows a loading panel. It then loads and formats the ICI management grid and
' the cadastre grid, in that order, and hides the panel. Right-clicking either detail grid stores
' the clicked row in the menu's Tag; choosing an item builds a ProductLink.Azione from that row
' plus the crossing row and sends it. The export buttons pass grdIncroci's data source to CSV
' export dialogs, and the history button opens a dialog for the selected property.
Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.Windows.Forms
Imports LicenseManager

Partial Public Class frmEsploraIncrocio
    Inherits LeggiCatastoForm


    ''' <summary>
    ''' Renames headers and sets widths for the columns of the current synchronisation mode. Each
    ''' named column must already exist, so this runs only after the grid has been bound to data of
    ''' that mode, which is why the double-click handler calls ScaricaDatiGestionaleICI first. For
    ''' any mode other than the two handled, the headers stay as bound.
    ''' </summary>
    Public Sub SettaGrigliaGestionaleICI()
        With grdDatiGestionaleICI
            If tipoSincronizzazione = Sincronizzazione.SINCRONIZZAZIONE_CATASTO_ICI_PROPRIETARIO Then
                .Columns("AnnoDichiarazione").HeaderText = "AnnoDich."
                .Columns("AnnoDichiarazione").Width = 75
                .Columns("NumeroDichiarazione").HeaderText = "N.Dich."
                .Columns("NumeroDichiarazione").Width = 50
                .Columns("CodiceFiscale").HeaderText = "C.Fisc/P.IVA"
                .Columns("CodiceFiscale").Width = 125
                .Columns("Denominazione").HeaderText = "Denominazione"
                .Columns("Denominazione").Width = 230
                .Columns("DataNas").HeaderText = "Data Nas."
                .Columns("DataNas").Width = 70
                .Columns("Possesso").HeaderText = "Possesso(%)"
                .Columns("Possesso").Width = 75
                .Columns("CodiceCategoriaCatastale").HeaderText = "Categoria"
                .Columns("CodiceCategoriaCatastale").Width = 60
                .Columns("RenditaDichiarata").HeaderText = "Rendita"
                .Columns("RenditaDichiarata").Width = 70
                .Columns("AbitazionePrincipale").HeaderText = "Abit.Princ."
                .Columns("AbitazionePrincipale").Width = 65
                .Columns("CodiceAgevolazione").HeaderText = "Cod.Agev."
                .Columns("CodiceAgevolazione").Width = 65
                .Columns("DescrizioneAgevolazione").HeaderText = "Descr.Agev."
                .Columns("DescrizioneAgevolazione").Width = 85
                .Columns("FDataInizio").HeaderText = "Data Inizio"
                .Columns("FDataInizio").Width = 85
                .Columns("FDataFine").HeaderText = "Data Fine"
                .Columns("FDataFine").Width = 100
                .Columns("CodiceFiscaleComodatario").HeaderText = "C.F.Comodatario"
                .Columns("CodiceFiscaleComodatario").Width = 135
            ElseIf tipoSincronizzazione = Sincronizzazione.SINCRONIZZAZIONE_CATASTO_ICI_ANCI_CNC Then

                ' This mode binds a different set of column names (Anno, Protocollo, TipoSog,
                ' Categoria, FlagAbitazionePrincipale), so it needs its own branch rather than
                ' sharing the owner-mode list.
                .Columns("Anno").HeaderText = "Anno denunc."
                .Columns("Anno").Width = 100
                .Columns("Protocollo").HeaderText = "N.Prot."
                .Columns("Protocollo").Width = 50
                .Columns("TipoSog").HeaderText = "TipoSogg."
                .Columns("TipoSog").Width = 75
                .Columns("CodiceFiscale").HeaderText = "C.Fisc/P.IVA"
                .Columns("CodiceFiscale").Width = 125
                .Columns("Denominazione").HeaderText = "Denominazione"
                .Columns("Denominazione").Width = 225
                .Columns("Possesso").HeaderText = "Possesso(%)"
                .Columns("Possesso").Width = 75
                .Columns("Categoria").HeaderText = "Categoria"
                .Columns("Categoria").Width = 60
                .Columns("FlagAbitazionePrincipale").HeaderText = "Abit.Princ."
                .Columns("FlagAbitazionePrincipale").Width = 65
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reads the identifier cells (Sezione, Foglio, Numero, Subalterno), the import id and the
    ''' cadastre address from the selected crossing row as strings. It passes them to
    ''' Catasto.OttieniDettaglioCatasto and binds the result to grdDatiCatasto through
    ''' Fn.GrigliaRiempi. A cell whose Value is Nothing would fail at ToString, so every one of
    ''' these columns must hold a value or DBNull.
    ''' </summary>
    Public Sub ScaricaDatiCatasto()

        Fn.GrigliaRiempi(grdDatiCatasto, Catasto.OttieniDettaglioCatasto(grdIncroci.SelectedRows.Item(0).Cells("fIDImport").Value.ToString(), grdIncroci.SelectedRows.Item(0).Cells("Sezione").Value.ToString(), grdIncroci.SelectedRows.Item(0).Cells("Foglio").Value.ToString(), grdIncroci.SelectedRows.Item(0).Cells("Numero").Value.ToString(), grdIncroci.SelectedRows.Item(0).Cells("Subalterno").Value.ToString(), grdIncroci.SelectedRows.Item(0).Cells("IndirizzoCatasto").Value.ToString(), Nothing, False))

        ' The label reflects the bound rows, e.g. three rows give "3 righe trovate".
        Me.lblNumeroDatiCatasto.Text = Me.grdDatiCatasto.Rows.Count.ToString & " righe trovate"

    End Sub

    ''' <summary>
    ''' Like the ICI grid setup, this depends on the column names produced by ScaricaDatiCatasto and
    ''' must be called after it.
    ''' </summary>
    Public Sub SettaGrigliaCatasto()
        With Me.grdDatiCatasto
            .Columns("DataReg").HeaderText = "DataReg."
            .Columns("DataReg").Width = 75
            .Columns("NumNota").HeaderText = "N.Nota"
            .Columns("NumNota").Width = 50
            .Columns("CodiceFiscale").HeaderText = "C.Fisc/P.IVA"
            .Columns("CodiceFiscale").Width = 120
            .Columns("Denominazione").HeaderText = "Denominazione"
            .Columns("Denominazione").Width = 235
            .Columns("DatNas").HeaderText = "DataNasc."
            .Columns("DatNas").Width = 70
            .Columns("IncrocioTaresTotAmbienti").HeaderText = "Tot.Ambienti"
            .Columns("IncrocioTaresTotAmbienti").Width = 65
            .Columns("IncrocioTaresSupCalpestabile").HeaderText = "Sup.Calpestabile"
            .Columns("IncrocioTaresSupCalpestabile").Width = 65
            .Columns("Categoria").HeaderText = "Categoria"
            .Columns("Categoria").Width = 60
            .Columns("Rendita").HeaderText = "Rendita"
            .Columns("Rendita").Width = 70
            .Columns("Quota").HeaderText = "Possesso(%)"
            .Columns("Quota").Width = 75
            .Columns("DescrizioneDirittto").HeaderText = "Diritto"
            .Columns("DescrizioneDirittto").Width = 75
        End With
    End Sub

    ''' <summary>
    ''' Accepts two kinds of identifier. With Sezione empty, Foglio and Numero must both be filled
    ''' and Subalterno may be either. With Sezione filled, at most one of Foglio, Numero and
    ''' Subalterno may be empty. Example: Sezione "", Foglio "12", Numero "", Subalterno "3" matches
    ''' none of the six patterns, so the user is asked. AndAlso shows the question only for an
    ''' invalid identifier, and only a "No" answer rejects the row. "Yes" lets it through with the
    ''' address used as an extra search key.
    ''' </summary>
    Public Function ValidaDatiGrigliaIncrocio() As Boolean

        If Not (
            (grdIncroci.SelectedRows.Item(0).Cells("Sezione").Value.ToString.Trim = "" And grdIncroci.SelectedRows.Item(0).Cells("Foglio").Value.ToString.Trim <> "" And grdIncroci.SelectedRows.Item(0).Cells("Numero").Value.ToString.Trim <> "" And grdIncroci.SelectedRows.Item(0).Cells("Subalterno").Value.ToString.Trim = "") Or
            (grdIncroci.SelectedRows.Item(0).Cells("Sezione").Value.ToString.Trim = "" And grdIncroci.SelectedRows.Item(0).Cells("Foglio").Value.ToString.Trim <> "" And grdIncroci.SelectedRows.Item(0).Cells("Numero").Value.ToString.Trim <> "" And grdIncroci.SelectedRows.Item(0).Cells("Subalterno").Value.ToString.Trim <> "") Or
            (grdIncroci.SelectedRows.Item(0).Cells("Sezione").Value.ToString.Trim <> "" And grdIncroci.SelectedRows.Item(0).Cells("Foglio").Value.ToString.Trim = "" And grdIncroci.SelectedRows.Item(0).Cells("Numero").Value.ToString.Trim <> "" And grdIncroci.SelectedRows.Item(0).Cells("Subalterno").Value.ToString.Trim <> "") Or
            (grdIncroci.SelectedRows.Item(0).Cells("Sezione").Value.ToString.Trim <> "" And grdIncroci.SelectedRows.Item(0).Cells("Foglio").Value.ToString.Trim <> "" And grdIncroci.SelectedRows.Item(0).Cells("Numero").Value.ToString.Trim = "" And grdIncroci.SelectedRows.Item(0).Cells("Subalterno").Value.ToString.Trim <> "") Or
            (grdIncroci.SelectedRows.Item(0).Cells("Sezione").Value.ToString.Trim <> "" And grdIncroci.SelectedRows.Item(0).Cells("Foglio").Value.ToString.Trim <> "" And grdIncroci.SelectedRows.Item(0).Cells("Numero").Value.ToString.Trim <> "" And grdIncroci.SelectedRows.Item(0).Cells("Subalterno").Value.ToString.Trim = "") Or
            (grdIncroci.SelectedRows.Item(0).Cells("Sezione").Value.ToString.Trim <> "" And grdIncroci.SelectedRows.Item(0).Cells("Foglio").Value.ToString.Trim <> "" And grdIncroci.SelectedRows.Item(0).Cells("Numero").Value.ToString.Trim <> "" And grdIncroci.SelectedRows.Item(0).Cells("Subalterno").Value.ToString.Trim <> "")
            ) AndAlso
            MessageBox.Show("L'identificatovo dell'immobile non è valido: la ricerca dei dettagli verrà effettuata anche in base all'indirizzo." & ControlChars.NewLine & "I risultati potrebbero non corrispondere. Continuare?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then

            ' The user declined to search with an invalid identifier, so the caller loads nothing.
            Return False

        End If

        ' Reached both for a valid identifier and for an invalid one the user chose to keep.
        Return True

    End Function

    ''' <summary>
    ''' Each Setta call must follow its matching Scarica call, because formatting looks up columns
    ''' that only exist once the grid has been rebound. The loading panel wraps the whole sequence
    ''' so it stays visible while both queries run.
    ''' </summary>
    Private Sub grdIncroci_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdIncroci.CellDoubleClick
        If ValidaDatiGrigliaIncrocio() Then
            Call CaricamentoMostra()
            Call ScaricaDatiGestionaleICI()
            Call SettaGrigliaGestionaleICI()
            Call ScaricaDatiCatasto()
            Call SettaGrigliaCatasto()
            Call CaricamentoNascondi()
        End If
    End Sub

    ''' <summary>
    ''' Refresh forces the panel to paint at once. The loading that follows runs on the UI thread,
    ''' so without it the panel would not appear until the work had finished.
    ''' </summary>
    Public Sub CaricamentoMostra()
        pnlCaricamento.Visible = True
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()
    End Sub

    Public Sub CaricamentoNascondi()
        pnlCaricamento.Visible = False
    End Sub

    Private Sub btnEsportaCSV_Click(sender As System.Object, e As System.EventArgs) Handles btnEsportaCSV.Click
        ' Opens the report menu at the button's bottom-right corner, converted to screen
        ' coordinates. For a 100×30 button, client point (100,30) is mapped to the screen.
        ctxReport.Show(btnEsportaCSV.PointToScreen(New Point(btnEsportaCSV.Width, btnEsportaCSV.Height)))
    End Sub

    Private Sub cmbFiltroBancaDati_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFiltroBancaDati.SelectedIndexChanged
        ' Any change of data-bank filter resets the crossing filter to its first entry, which
        ' requires that combo to contain at least one item.
        cmbFiltroIncrocio.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Hit-tests the current mouse position against the cadastre grid. A header or empty area
    ''' returns -1 for the row or column, and the menu is then cancelled. Otherwise the clicked row
    ''' is stored in Tag so ItemClicked knows which subject was chosen.
    ''' </summary>
    Private Sub ctxMenuSoggettiCatasto_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ctxMenuSoggettiCatasto.Opening

        Dim point As Point = grdDatiCatasto.PointToClient(Control.MousePosition)
        Dim info As DataGridView.HitTestInfo = grdDatiCatasto.HitTest(point.X, point.Y)
        If info.ColumnIndex = -1 Or info.RowIndex = -1 Then
            e.Cancel = True
            Return
        Else
            ctxMenuSoggettiCatasto.Tag = grdDatiCatasto.Rows.Item(info.RowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Same hit-test and Tag handling as the cadastre menu, applied to the ICI management grid.
    ''' </summary>
    Private Sub ctxMenuSoggettiGestionale_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ctxMenuSoggettiGestionale.Opening

        Dim point As Point = grdDatiGestionaleICI.PointToClient(Control.MousePosition)
        Dim info As DataGridView.HitTestInfo = grdDatiGestionaleICI.HitTest(point.X, point.Y)
        If info.ColumnIndex = -1 Or info.RowIndex = -1 Then
            e.Cancel = True
            Return
        Else
            ctxMenuSoggettiGestionale.Tag = grdDatiGestionaleICI.Rows.Item(info.RowIndex)
        End If

    End Sub

    ''' <summary>
    ''' Tag holds the DataGridViewRow stored at Opening and is read late-bound, so the menu must
    ''' have opened over a cell first. The cross-search command carries only the tax code.
    ''' "Accertamento" carries a fixed positional list of 14 parameters: "8", tax code, "", name,
    ''' "", Sezione, Foglio, Numero, "", Subalterno, cadastre address, "", cadastre category,
    ''' cadastre rendita. The empty strings keep later values in their slots, so the order must not
    ''' change.
    ''' </summary>
    Private Sub ctxMenuSoggettiCatasto_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ctxMenuSoggettiCatasto.ItemClicked
        Try
            Dim comando As New LicenseManager.ProductLink.Azione
            Select Case e.ClickedItem.Name
                Case btnGALLAREXSoggettiCatasto.Name
                    comando.Comando = "RicercaIncrociata_CF"
                    comando.Parametri.Add(ctxMenuSoggettiCatasto.Tag.Cells("CodiceFiscale").Value.ToString)
                Case btnCruscottoSoggettiCatasto.Name
                    comando.Comando = "Accertamento"
                    comando.Parametri.Add("8")
                    comando.Parametri.Add(ctxMenuSoggettiCatasto.Tag.Cells("CodiceFiscale").Value.ToString)
                    comando.Parametri.Add("")

                    comando.Parametri.Add(ctxMenuSoggettiCatasto.Tag.Cells("Denominazione").Value.ToString)
                    comando.Parametri.Add("")

                    comando.Parametri.Add(grdIncroci.SelectedRows.Item(0).Cells("Sezione").Value.ToString)
                    comando.Parametri.Add(grdIncroci.SelectedRows.Item(0).Cells("Foglio").Value.ToString)
                    comando.Parametri.Add(grdIncroci.SelectedRows.Item(0).Cells("Numero").Value.ToString)
                    comando.Parametri.Add("")

                    comando.Parametri.Add(grdIncroci.SelectedRows.Item(0).Cells("Subalterno").Value.ToString)
                    comando.Parametri.Add(grdIncroci.SelectedRows.Item(0).Cells("IndirizzoCatasto").Value.ToString())
                    comando.Parametri.Add("")

                    comando.Parametri.Add(grdIncroci.SelectedRows.Item(0).Cells("CategoriaCatasto").Value.ToString())
                    comando.Parametri.Add(grdIncroci.SelectedRows.Item(0).Cells("RendCat").Value.ToString())

            End Select
            ' The command goes out with the credentials held by Sicurezza. Any exception from
            ' reading the cells or from sending is caught below, the menu is hidden and the
            ' message is shown as a warning.
            LicenseManager.ProductLink.SendAction(ProductInfo.ProductType.GALLAREX, comando, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            ctxMenuSoggettiCatasto.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors the cadastre menu handler, with one difference. It reads the subject from the
    ''' management grid row in Tag, and it takes the address, category and rendita from the crossing
    ''' row's management columns (IndirizzoGestionale, CategoriaGestionale, RendGest), not its
    ''' cadastre ones.
    ''' </summary>
    Private Sub ctxMenuSoggettiGestionale_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ctxMenuSoggettiGestionale.ItemClicked

        Try
            Dim comando As New LicenseManager.ProductLink.Azione
            Select Case e.ClickedItem.Name
                Case btnGALLAREXSoggettiGestionale.Name
                    comando.Comando = "RicercaIncrociata_CF"
                    comando.Parametri.Add(ctxMenuSoggettiGestionale.Tag.Cells("CodiceFiscale").Value.ToString)
                Case btnCruscottoSoggettoGestionale.Name
                    comando.Comando = "Accertamento"
                    comando.Parametri.Add("8")
                    comando.Parametri.Add(ctxMenuSoggettiGestionale.Tag.Cells("CodiceFiscale").Value.ToString)
                    comando.Parametri.Add("")

                    comando.Parametri.Add(ctxMenuSoggettiGestionale.Tag.Cells("Denominazione").Value.ToString)
                    comando.Parametri.Add("")

                    comando.Parametri.Add(grdIncroci.SelectedRows.Item(0).Cells("Sezione").Value.ToString)
                    comando.Parametri.Add(grdIncroci.SelectedRows.Item(0).Cells("Foglio").Value.ToString)
                    comando.Parametri.Add(grdIncroci.SelectedRows.Item(0).Cells("Numero").Value.ToString)
                    comando.Parametri.Add("")

                    comando.Parametri.Add(grdIncroci.SelectedRows.Item(0).Cells("Subalterno").Value.ToString)
                    comando.Parametri.Add(grdIncroci.SelectedRows.Item(0).Cells("IndirizzoGestionale").Value.ToString())
                    comando.Parametri.Add("")

                    comando.Parametri.Add(grdIncroci.SelectedRows.Item(0).Cells("CategoriaGestionale").Value.ToString())
                    comando.Parametri.Add(grdIncroci.SelectedRows.Item(0).Cells("RendGest").Value.ToString())


            End Select
            LicenseManager.ProductLink.SendAction(ProductInfo.ProductType.GALLAREX, comando, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            ctxMenuSoggettiCatasto.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Refuses to open the export dialog when the crossing grid is empty; otherwise hands the
    ''' dialog the grid's bound data source rather than the displayed rows.
    ''' </summary>
    Private Sub btnEsportazione1_Click(sender As Object, e As EventArgs) Handles btnEsportazione1.Click

        If grdIncroci.Rows.Count = 0 Then
            MessageBox.Show("Nessun risultato da esportare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim frmCsv As New frmCSVExportIncrociSemplice()
        frmCsv.DatiExport = grdIncroci.DataSource
        frmCsv.ShowDialog()

    End Sub

    ''' <summary>
    ''' Same empty-check and data hand-off as the simple export, but opens the export dialog for the
    ''' other data banks.
    ''' </summary>
    Private Sub btnEsportazione2_Click(sender As Object, e As EventArgs) Handles btnEsportazione2.Click

        If grdIncroci.Rows.Count = 0 Then
            MessageBox.Show("Nessun risultato da esportare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim frmCsv As New frmCSVExportIncrociAltreBancheDati()
        frmCsv.DatiExport = grdIncroci.DataSource
        frmCsv.ShowDialog()

    End Sub

    ''' <summary>
    ''' Does nothing without a selection. The dialog is shown only when CaricaDettagli, given the
    ''' four identifier cells and the Fabbricato property type, returns True.
    ''' </summary>
    Private Sub btnVisStorica_Click(sender As Object, e As EventArgs) Handles btnVisStorica.Click

        If grdIncroci.SelectedRows.Count = 0 Then
            Return
        End If

        Dim f As New frmVisualizzazioneStoricaCatastoGestionaleICI
        If f.CaricaDettagli(grdIncroci.SelectedRows.Item(0).Cells("Sezione").Value.ToString, grdIncroci.SelectedRows.Item(0).Cells("Foglio").Value.ToString, grdIncroci.SelectedRows.Item(0).Cells("Numero").Value.ToString, grdIncroci.SelectedRows.Item(0).Cells("Subalterno").Value.ToString, LeggiCatasto.Catasto.TipoImmobile.Fabbricato) Then
            f.ShowDialog()
        End If


    End Sub

End Class
