' Windows Forms search screen for VAT-number records. The search button runs Cerca behind a
' loading panel: Cerca fills grdPartiteIVA from PartiteIVA.Ricerca using the filter text boxes,
' then SettaGriglia sets column captions and widths. Moving to the second tab requires a selected
' row; SvuotaDettaglio clears the detail text boxes and CaricaDettaglio then reloads that row's
' full record by its IDDato. Other handlers export the grid to an HTML viewer, or open a
' cross-search form prefilled with the selected row's fiscal code or VAT number. The database
' connection is set up on Load, before any of these queries can run.
Imports System.Windows.Forms
Imports Orm.Data
Public Class frmPartiteIVARicerca

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click, btnChiudi2.Click
        Me.Close()
    End Sub

    Private Sub frmUtenzeElettricheRicerca_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sets up the database connection in automatic mode when the form loads, ahead of any
        ' search or detail query the buttons can trigger.
        Call InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
    End Sub

    ''' <summary>
    ''' Controlla che i filtri rispettino il formato corretto
    ''' </summary>
    Public Function ControllaFiltri() As Boolean
        ' Always returns True, so the If in btnRicerca_Click always goes on to the search.
        Return (True)
    End Function

    ''' <summary>
    ''' Looks up columns by the names and aliases chosen in Cerca's select list, such as STATOIMP
    ''' and DISCRI, so it must run after the grid has been filled. A name missing from that list
    ''' would make the property access fail.
    ''' </summary>
    Public Sub SettaGriglia()
        With Me.grdPartiteIVA
            ' IDDato is hidden but kept, because CaricaDettaglio reads it from the selected row to
            ' fetch the full record.
            .Columns("IDDato").Visible = False
            .Columns("C-FISCALE").HeaderText = "Cod.Fiscale"
            .Columns("C-FISCALE").Width = 120
            .Columns("PARTITA-IVA").HeaderText = "P.Iva"
            .Columns("PARTITA-IVA").Width = 85
            .Columns("DENOMINAZIONE").HeaderText = "Denominazione"
            .Columns("DENOMINAZIONE").Width = 210
            .Columns("INDIRIZZO").HeaderText = "Indirizzo"
            .Columns("INDIRIZZO").Width = 110
            .Columns("N-REG-IMP").HeaderText = "N°Reg.Imp."
            .Columns("N-REG-IMP").Width = 90
            .Columns("STATOIMP").HeaderText = "Stato"
            .Columns("STATOIMP").Width = 70
            .Columns("DISCRI").HeaderText = "DataIscr.Ri."
            .Columns("DISCRI").Width = 80
            .Columns("DINIAT").HeaderText = "DataIni.Att."
            .Columns("DINIAT").Width = 80
            .Columns("DCESAT").HeaderText = "DataCess.Att."
            .Columns("DCESAT").Width = 80
            .Columns("DTFALLIM").HeaderText = "DataFallim."
            .Columns("DTFALLIM").Width = 80
            .Columns("DTLIQ").HeaderText = "DataLiq."
            .Columns("DTLIQ").Width = 80
        End With
    End Sub

    ''' <summary>
    ''' Esegue la ricerca per mostrare le partite IVA con il filtro e i criteri di ordinamento impostato
    ''' </summary>
    Public Sub Cerca()
        ' STATOIMP is computed in SQL: STATO-IMPRESA when it is not empty, otherwise 'CESSATA' if
        ' DT-CES-AT is set, else 'REGISTRATA'. For example, an empty status with a cessation date
        ' shows CESSATA. Three dates pass through DB.fDateR, while DT-FALLIM and DT-LIQUID are
        ' only aliased. The five filter boxes are passed as typed, and the third argument, which
        ' CaricaDettaglio uses for the IDDato, stays empty here.
        Call GrigliaRiempi(Me.grdPartiteIVA, PartiteIVA.Ricerca("IDDato,[C-FISCALE],[PARTITA-IVA],DENOMINAZIONE,INDIRIZZO,[N-REG-IMP]," & _
        DB.IIf("[STATO-IMPRESA]<>''", "[STATO-IMPRESA]", DB.IIf("[DT-CES-AT] IS NOT NULL", "'CESSATA'", "'REGISTRATA'")) & " AS STATOIMP," & _
        DB.fDateR("[DT-ISCR-RI]") & " AS DISCRI," & _
        DB.fDateR("[DT-INI-AT]") & " AS DINIAT," & _
        DB.fDateR("[DT-CES-AT]") & " AS DCESAT,[DT-FALLIM] AS DTFALLIM,[DT-LIQUID] AS DTLIQ,STRAD,CAP,COMUNE,FRAZIONE,[ALTRE-INDICAZIONI] AS ALTRIND,[AA-ADD] AS AAADD,IND,DIP,TELEFONO,CAPITALE,[VALUTA-CAPITALE] AS Valuta,[CODICI-ATTIVITA] AS CodAttivita,[ATTIVITA'] AS Attivita " & _
        "", "DENOMINAZIONE", "", txtFiltroPIva.Text, txtFiltroCodiceFiscale.Text, txtFiltroDenominazione.Text, txtFiltroIndirizzo.Text, txtFiltroAttivita.Text, "S", False, "", "", "", ""))
        ' Column settings are applied after binding, because the columns only exist once the query
        ' result has been bound.
        Call SettaGriglia()
        ' Shows how many rows the grid holds after the new result was bound.
        Me.lblNumeroElementiVisualizzati.Text = grdPartiteIVA.Rows.Count.ToString()
    End Sub

    ''' <summary>
    ''' Esegue il caricamento dei dettagli della partita IVA selezionata
    ''' </summary>
    Public Sub CaricaDettaglio()
        ' Clears the fields first, so a lookup that finds nothing does not leave the previous
        ' record's values on screen.
        Call SvuotaDettaglio()

        ' Requests every column ("*") for the IDDato of the first selected row. This is why the
        ' fields below read the raw hyphenated column names rather than Cerca's aliases. It relies
        ' on a row being selected, which TabControl1_Selecting checks before calling.
        Dim dt As DataTable = PartiteIVA.Ricerca("*", "", Me.grdPartiteIVA.SelectedRows(0).Cells("IDDato").Value.ToString, "", "", "", "", "", "", False, "", "", "", "")
        If dt.Rows.Count > 0 Then
            txtDettaglioPRG.Text = dt.Rows(0)("PRG").ToString
            txtDettaglioPRV.Text = dt.Rows(0)("PRV").ToString
            txtDettaglioNREGImp.Text = dt.Rows(0)("N-REG-IMP").ToString
            txtDettaglioNRea.Text = dt.Rows(0)("N-REA").ToString
            txtDettaglioULSede.Text = dt.Rows(0)("UL-SEDE").ToString
            txtDettaglioNAlboAA.Text = dt.Rows(0)("N-ALBO-AA").ToString
            txtDettaglioSezRegImp.Text = dt.Rows(0)("SEZ-REG-IMP").ToString
            txtDettaglioNG.Text = dt.Rows(0)("NG").ToString
            txtDettaglioDtIscrRI.Text = dt.Rows(0)("DT-ISCR-RI").ToString
            txtDettaglioDtIscrRD.Text = dt.Rows(0)("DT-ISCR-RD").ToString
            txtDettaglioDtIscrAA.Text = dt.Rows(0)("DT-ISCR-AA").ToString
            txtDettaglioDtAperUl.Text = dt.Rows(0)("DT-APER-UL").ToString
            txtDettaglioDtCessaz.Text = dt.Rows(0)("DT-CESSAZ").ToString
            txtDettaglioDtIniAt.Text = dt.Rows(0)("DT-INI-AT").ToString
            txtDettaglioDtCesAt.Text = dt.Rows(0)("DT-CES-AT").ToString
            txtDettaglioDtFallim.Text = dt.Rows(0)("DT-FALLIM").ToString
            txtDettaglioDtLiquid.Text = dt.Rows(0)("DT-LIQUID").ToString
            txtDettaglioDenominazione.Text = dt.Rows(0)("DENOMINAZIONE").ToString
            txtDettaglioIndirizzo.Text = dt.Rows(0)("INDIRIZZO").ToString
            txtDettaglioStrad.Text = dt.Rows(0)("STRAD").ToString
            txtDettaglioCap.Text = dt.Rows(0)("CAP").ToString
            txtDettaglioComune.Text = dt.Rows(0)("COMUNE").ToString
            txtDettaglioFrazione.Text = dt.Rows(0)("FRAZIONE").ToString
            txtDettaglioAltreIndicazioni.Text = dt.Rows(0)("ALTRE-INDICAZIONI").ToString
            txtDettaglioAAAAD.Text = dt.Rows(0)("AA-ADD").ToString
            txtDettaglioInd.Text = dt.Rows(0)("IND").ToString
            txtDettaglioDip.Text = dt.Rows(0)("DIP").ToString
            txtDettaglioCFiscale.Text = dt.Rows(0)("C-FISCALE").ToString
            txtDettaglioPIva.Text = dt.Rows(0)("PARTITA-IVA").ToString
            txtDettaglioTelefono.Text = dt.Rows(0)("TELEFONO").ToString
            txtDettaglioCapitale.Text = dt.Rows(0)("CAPITALE").ToString
            txtDettaglioAttivita.Text = dt.Rows(0)("ATTIVITA'").ToString
            txtDettaglioCodAttivita.Text = dt.Rows(0)("CODICI-ATTIVITA").ToString
            txtDettaglioValutaCapitale.Text = dt.Rows(0)("VALUTA-CAPITALE").ToString
        Else
            ' Reached when the query returns no rows, for example if the record no longer exists;
            ' the fields stay empty.
            MessageBox.Show("Impossibile caricare il dettaglio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnRicerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicerca.Click
        ' The loading panel is shown before the query and hidden afterwards in both outcomes. An
        ' exception is caught and shown as a message, so the panel still gets hidden.
        If Me.ControllaFiltri() = True Then
            Me.CaricamentoMostra()
            Try
                Call Cerca()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
            Me.CaricamentoNascondi()
        End If
    End Sub

    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        ' Index 1 is the detail tab. Cancelling the event keeps the user on the current tab when
        ' no row is selected.
        If e.TabPageIndex = 1 Then
            If Me.grdPartiteIVA.SelectedRows.Count = 0 Then
                e.Cancel = True
                MessageBox.Show("Selezionare la riga per cui visualizzare il dettaglio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            ' The detail is reloaded each time the tab is entered, so it always matches the
            ' current selection.
            Call Me.CaricaDettaglio()
        End If
    End Sub

    ''' <summary>
    ''' Svuota i dati del dettaglio
    ''' </summary>
    Public Sub SvuotaDettaglio()
        Me.txtDettaglioPRG.Clear()
        Me.txtDettaglioPRV.Clear()
        Me.txtDettaglioNREGImp.Clear()
        Me.txtDettaglioNRea.Clear()
        Me.txtDettaglioULSede.Clear()
        Me.txtDettaglioNAlboAA.Clear()
        Me.txtDettaglioSezRegImp.Clear()
        Me.txtDettaglioNG.Clear()
        Me.txtDettaglioDtIscrRI.Clear()
        Me.txtDettaglioDtIscrRD.Clear()
        Me.txtDettaglioDtIscrAA.Clear()
        Me.txtDettaglioDtAperUl.Clear()
        Me.txtDettaglioDtCessaz.Clear()
        Me.txtDettaglioDtIniAt.Clear()
        Me.txtDettaglioDtCesAt.Clear()
        Me.txtDettaglioDtFallim.Clear()
        Me.txtDettaglioDtLiquid.Clear()
        Me.txtDettaglioDenominazione.Clear()
        Me.txtDettaglioIndirizzo.Clear()
        Me.txtDettaglioStrad.Clear()
        Me.txtDettaglioCap.Clear()
        Me.txtDettaglioComune.Clear()
        Me.txtDettaglioFrazione.Clear()
        Me.txtDettaglioAltreIndicazioni.Clear()
        Me.txtDettaglioAAAAD.Clear()
        Me.txtDettaglioInd.Clear()
        Me.txtDettaglioDip.Clear()
        Me.txtDettaglioCFiscale.Clear()
        Me.txtDettaglioPIva.Clear()
        Me.txtDettaglioTelefono.Clear()
        Me.txtDettaglioCapitale.Clear()
        Me.txtDettaglioAttivita.Clear()
        Me.txtDettaglioCodAttivita.Clear()
        Me.txtDettaglioValutaCapitale.Clear()
    End Sub

    Private Sub btnVisualizzaDettaglio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVisualizzaDettaglio.Click
        ' Changing SelectedIndex raises TabControl1.Selecting, so this button goes through the
        ' same row check and detail loading as clicking the tab.
        Me.TabControl1.SelectedIndex = 1
    End Sub

    Public Sub CaricamentoMostra()
        pnlCaricamento.Visible = True
        ' Refresh and Update paint the panel at once. Cerca then runs on the UI thread, and no
        ' painting happens until it returns.
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()
    End Sub

    Public Sub CaricamentoNascondi()
        pnlCaricamento.Visible = False
    End Sub

    Private Sub btnStampaGriglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampaGriglia.Click
        Dim NomeFile As String = "ele.html"
        ' Fn.EsportaGrigliaHtml exports the grid under the fixed name "ele.html" with the given
        ' title. Its return value becomes the viewer's NomeFile before the document is displayed
        ' modally.
        Dim VisualizzatoreHtml As New frmStampaHtml() With {.NomeFile = Fn.EsportaGrigliaHtml(grdPartiteIVA, NomeFile, "Partite IVA", 8)}
        VisualizzatoreHtml.VisualizzaDocumento()
        VisualizzatoreHtml.ShowDialog()
    End Sub

    Private Sub btnRicercaIncrociata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRicercaIncrociata.Click
        ' Opens the context menu at the button's top-right corner. The point is relative to the
        ' button, so PointToScreen turns it into the screen coordinates that Show expects.
        ctxRicercaIncrociata.Show(btnRicercaIncrociata.PointToScreen(New Point(0 + btnRicercaIncrociata.Width, 0)))
    End Sub

    ''' <summary>
    ''' Clears only the filter boxes. The grid keeps its current rows until the next search.
    ''' </summary>
    Private Sub btnSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click
        txtFiltroCodiceFiscale.Clear()
        txtFiltroPIva.Clear()
        txtFiltroDenominazione.Clear()
        txtFiltroIndirizzo.Clear()
        txtFiltroAttivita.Clear()
    End Sub

    ''' <summary>
    ''' Prefills both filter boxes of the cross-search form with the selected row's fiscal code,
    ''' then shows that form modally.
    ''' </summary>
    Private Sub RicercaCodiceFiscaleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RicercaCodiceFiscaleToolStripMenuItem.Click
        If grdPartiteIVA.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una riga", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim FormRicercaIncrociata As New frmRicercaIncrociata()
        FormRicercaIncrociata.txtRCFFiltroCodiceFiscalePIVA.Text = Me.grdPartiteIVA.SelectedRows(0).Cells("C-FISCALE").Value.ToString
        FormRicercaIncrociata.txtRDIFiltroCodiceFiscalePIVA.Text = Me.grdPartiteIVA.SelectedRows(0).Cells("C-FISCALE").Value.ToString
        FormRicercaIncrociata.ShowDialog()

    End Sub

    ''' <summary>
    ''' Same flow as the fiscal-code menu item, but it takes the value from the PARTITA-IVA column
    ''' instead.
    ''' </summary>
    Private Sub RicercaPartitaIVAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RicercaPartitaIVAToolStripMenuItem.Click
        If grdPartiteIVA.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una riga", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim FormRicercaIncrociata As New frmRicercaIncrociata()
        FormRicercaIncrociata.txtRCFFiltroCodiceFiscalePIVA.Text = Me.grdPartiteIVA.SelectedRows(0).Cells("PARTITA-IVA").Value.ToString
        FormRicercaIncrociata.txtRDIFiltroCodiceFiscalePIVA.Text = Me.grdPartiteIVA.SelectedRows(0).Cells("PARTITA-IVA").Value.ToString
        FormRicercaIncrociata.ShowDialog()
    End Sub
End Class
