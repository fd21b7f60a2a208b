''' <summary>
''' A Windows Forms search screen for water utility records. On load it opens the database
''' connection and fills the utility-type combo. The search button runs the filtered query into
''' grdUtenze and then formats its columns. Entering the second tab loads the selected row's detail.
''' The CSV export sends the same filter fields through a separate query, and the summary,
''' cross-search and detail actions each read the first selected grid row.
''' </summary>
Public Class frmUtenzeAcquaRicerca

    ''' <summary>
    ''' Chiude la maschera
    ''' </summary>
    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChiudi.Click, btnChiudi2.Click
        ' Both close buttons are wired to this one handler.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Carica i controlli combo
    ''' </summary>
    Public Sub CaricaCombo()
        ' Called from the load handler right after the database connection is initialised. The
        ' combo's selected value is later read as the type filter by both Cerca and the CSV
        ' export.
        Fn.ComboRiempi(cmbFiltroTipoUtenza, UtenzeAcquaImportTracciatoMinisteriale.OttieniUtenzeTipi(), "Descrizione", "IDTipo", True, True)
    End Sub

    ''' <summary>
    ''' Carica la form 
    ''' </summary>
    Private Sub frmUtenzeacquaRicercaRicerca_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'connessione al database
        Dichiarazioni.InizializzaConnessioneDatabase()

        'carico le combo
        CaricaCombo()


    End Sub

    ''' <summary>
    ''' Controlla i filtri inseriti dall'utente
    ''' </summary>
    Public Function ControllaFiltri() As Boolean

        ' No filter is checked. The function always returns True, so the search button runs the
        ' query even when every filter box is empty.
        Return True


    End Function

    ''' <summary>
    ''' sistema la griglia nella modalita durante l'inserimento
    ''' </summary>
    Public Sub SettaGriglia()

        ' The column names here must match the columns of the table the search returns. A missing
        ' name makes the access fail, and from the search button that exception ends up in its
        ' Catch as a message box.
        With grdUtenze
            'gestione delle colonne
            .Columns.Item("IDUtenzaAcqua").Visible = False

            'defininizione dell'intestazione
            .Columns.Item("AnnoRiferimento").HeaderText = "Anno rif."
            .Columns.Item("AnnoRiferimento").Width = 40

            .Columns.Item("IndirizzoSede").HeaderText = "Indirizzo"
            .Columns.Item("IndirizzoSede").Width = 180

            ' The consumption column gets only a header and width, keeping the default alignment
            ' and format, unlike the amount column below.
            .Columns.Item("ConsumoFatturato").HeaderText = "Metri Cubi"
            .Columns.Item("ConsumoFatturato").Width = 80

            .Columns.Item("NumeroMesiFatturazione").HeaderText = "Mesi fatt."
            .Columns.Item("NumeroMesiFatturazione").Width = 45
            ' Numeric columns are right-aligned so digits line up in the grid.
            .Columns.Item("NumeroMesiFatturazione").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns.Item("SpesaConsumo").HeaderText = "Spesa"
            .Columns.Item("SpesaConsumo").Width = 80
            ' The format always shows two decimals and at least one integer digit, with no group
            ' separators, using the current culture's decimal separator. For example, 1234.5
            ' displays as 1234,50 under an Italian culture. It only applies when the cell value is
            ' numeric.
            .Columns.Item("SpesaConsumo").DefaultCellStyle.Format = "############0.00"
            .Columns.Item("SpesaConsumo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            ' The search result carries the utility-type description in a column named
            ' Descrizione, which is relabelled here.
            .Columns.Item("Descrizione").HeaderText = "Tipo utenza"
            .Columns.Item("Descrizione").Width = 160

            .Columns.Item("CodiceFiscaleErogante").HeaderText = "Cod. Fisc. erogante"
            .Columns.Item("CodiceFiscaleErogante").Width = 120

            .Columns.Item("CodiceFiscaleTitolare").HeaderText = "Cod. Fisc. titolare"
            .Columns.Item("CodiceFiscaleTitolare").Width = 120

            .Columns.Item("Denominazione").HeaderText = "Denominazione titolare"
            .Columns.Item("Denominazione").Width = 230

            .Columns.Item("DataNascita").HeaderText = "Data nas."
            .Columns.Item("DataNascita").Width = 85

            .Columns.Item("ComuneNascita").HeaderText = "Comune nas."
            .Columns.Item("ComuneNascita").Width = 100

            .Columns.Item("ProvinciaNascita").HeaderText = "Prov. nas."
            .Columns.Item("ProvinciaNascita").Width = 50
            


        End With

    End Sub

    ''' <summary>
    ''' Esegue la ricerca
    ''' </summary>
    Public Sub Cerca()


        'Carica la griglia
        Fn.GrigliaRiempi(grdUtenze, UtenzeAcquaImportTracciatoMinisteriale.Ricerca(txtFiltroCodiceFiscale.Text, txtFiltroDenominazione.Text, txtFiltroIndirizzo.Text, txtFiltroAnno.Text, Fn.ComboOttieniValore(cmbFiltroTipoUtenza), txtFiltroCodiceFiscaleErogante.Text))
        'Setto la visualizzazione della griglia
        SettaGriglia()

        ' This must run after SettaGriglia has formatted the newly filled grid. Rows.Count counts
        ' every grid row, so if the grid allows adding rows the blank new-row line makes the
        ' figure one higher.
        lblNumeroElementiVisualizzati.Text = grdUtenze.Rows.Count.ToString


    End Sub

    ''' <summary>
    ''' Carica il dettaglio
    ''' </summary>
    Public Sub CaricaDettaglio()
        ' The fields are cleared first so that values from a previously selected utility don't
        ' remain when the lookup below returns no row.
        SvuotaDettaglio()
        ' The id is read from the first selected row, so at least one row must be selected.
        ' TabControl1_Selecting checks this before calling.
        Dim dt As DataTable = UtenzeAcquaImportTracciatoMinisteriale.OttieniDettaglio(grdUtenze.SelectedRows(0).Cells("IDUtenzaacqua").Value.ToString)
        ' Only the first returned row is used. With zero rows, the fields stay empty and the user
        ' gets an information message.
        If dt.Rows.Count > 0 Then
            txtDettaglioAnnoRiferimento.Text = dt.Rows(0)("AnnoRiferimento").ToString
            txtDettaglioCFErogante.Text = dt.Rows(0)("CodiceFiscaleErogante").ToString
            txtDettaglioCFTitolare.Text = dt.Rows(0)("CodiceFiscaleTitolare").ToString
            txtDettaglioCodIdent.Text = dt.Rows(0)("CodiceIdentificativo").ToString
            txtDettaglioComuneNascita.Text = dt.Rows(0)("ComuneNascita").ToString
            txtDettaglioComuneSede.Text = dt.Rows(0)("SedeComune").ToString
            txtDettaglioDataNascita.Text = dt.Rows(0)("DataNascita").ToString
            txtDettaglioDenominazione.Text = dt.Rows(0)("Denominazione").ToString
            txtDettaglioIndirizzoSede.Text = dt.Rows(0)("IndirizzoSede").ToString
            txtDettaglioNumMesiFatt.Text = dt.Rows(0)("NumeroMesiFatturazione").ToString
            txtMetriCubi.Text = dt.Rows(0)("ConsumoFatturato").ToString
            txtDettaglioProvinciaNascita.Text = dt.Rows(0)("ProvinciaNascita").ToString
            txtDettaglioProvinciaSede.Text = dt.Rows(0)("SedeProvincia").ToString
            txtDettaglioSesso.Text = dt.Rows(0)("Sesso").ToString
            txtDettaglioSpesaConsumo.Text = dt.Rows(0)("SpesaConsumo").ToString
            txtDettaglioTipoSoggetto.Text = dt.Rows(0)("TipoSoggetto").ToString
            txtDettaglioTipoUtenza.Text = dt.Rows(0)("TipoUtenza").ToString
            txtDettaglioUbicazioneUtenza.Text = dt.Rows(0)("UbicazioneComune").ToString
            txtDettaglioUbicazioneUtenzaProv.Text = dt.Rows(0)("UbicazioneProvincia").ToString


        Else
            MessageBox.Show("Impossibile caricare il dettaglio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Avvia la ricerca
    ''' </summary>
    Private Sub btnRicerca_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRicerca.Click
        ' Since ControllaFiltri always returns True, this gate always passes.
        If ControllaFiltri() Then
           
            ' The loading panel is shown before the query and hidden after the Try. A search error
            ' is reported in a message box and still lets the panel be hidden.
            CaricamentoMostra()
            Try
                Cerca()
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

            CaricamentoNascondi()
        End If
    End Sub

    ''' <summary>
    ''' Selezione del tab
    ''' </summary>
    Private Sub TabControl1_Selecting(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles TabControl1.Selecting
        ' Tab index 1 is the detail page. Cancelling keeps the user on the current tab. Otherwise
        ' the detail is reloaded every time the tab is entered, so it always follows the current
        ' grid selection.
        If e.TabPageIndex = 1 Then
            If grdUtenze.SelectedRows.Count = 0 Then
                e.Cancel = True
                MessageBox.Show("Selezionare l'utenza di cui visualizzare il dettaglio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                CaricaDettaglio()
            End If
           
        End If
    End Sub

    ''' <summary>
    ''' Svuota il controllo 
    ''' </summary>
    Public Sub SvuotaDettaglio()

        txtDettaglioAnnoRiferimento.Clear()
        txtDettaglioCFErogante.Clear()
        txtDettaglioCFTitolare.Clear()
        txtDettaglioCodIdent.Clear()
        txtDettaglioComuneNascita.Clear()
        txtDettaglioComuneSede.Clear()
        txtDettaglioDataNascita.Clear()
        txtDettaglioDenominazione.Clear()
        txtDettaglioIndirizzoSede.Clear()
        txtDettaglioNumMesiFatt.Clear()
        txtMetriCubi.Clear()
        txtDettaglioProvinciaNascita.Clear()
        txtDettaglioProvinciaSede.Clear()
        txtDettaglioSesso.Clear()
        txtDettaglioSpesaConsumo.Clear()
        txtDettaglioTipoSoggetto.Clear()
        txtDettaglioTipoUtenza.Clear()
        txtDettaglioUbicazioneUtenza.Clear()
        txtDettaglioUbicazioneUtenzaProv.Clear()
       

    End Sub

    ''' <summary>
    ''' Visualizza il dettaglio dell'utenza selezionata portandoci al secondo tab ovvero quello di dettaglio
    ''' </summary>
    Private Sub btnVisualizzaDettaglio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVisualizzaDettaglio.Click
        ' Setting SelectedIndex raises the Selecting event, so this button goes through the same
        ' selection check and detail loading as clicking the tab.
        TabControl1.SelectedIndex = 1
    End Sub
#Region "Pannello caricamento ricerca"
    ''' <summary>
    ''' visualizza pannello con la scritta caricamento in corso
    ''' </summary>
    Public Sub CaricamentoMostra()
        ' Refresh forces an immediate repaint. The search then runs on the UI thread and would
        ' otherwise block painting, so the panel would not appear until the query had finished.
        pnlCaricamento.Visible = True
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()
    End Sub

    ''' <summary>
    ''' nasconde il pannello di caricamento
    ''' </summary>
    Public Sub CaricamentoNascondi()
        pnlCaricamento.Visible = False
    End Sub
#End Region

    Private Sub btnEsportaCSV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEsportaCSV.Click
        Dim risultati As DataTable
        ' The export runs its own query with the current filter text instead of using the grid
        ' rows. If the filters were edited after the last search, the exported rows can differ
        ' from what the grid shows.
        risultati = UtenzeAcquaImportTracciatoMinisteriale.RicercaCsv(txtFiltroCodiceFiscale.Text, txtFiltroDenominazione.Text, txtFiltroIndirizzo.Text, txtFiltroAnno.Text, Fn.ComboOttieniValore(cmbFiltroTipoUtenza), txtFiltroCodiceFiscaleErogante.Text)
        If risultati.Rows.Count = 0 Then
            MessageBox.Show("Non sono presenti utenze acqua da esportare in base ai filtri immessi", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' The result table is handed to the export form before it opens modally, so this
            ' handler resumes only after that form closes.
            Dim frm As New frmUtenzeAcquaEsportCSV
            frm.DatiExport = risultati
            frm.ShowDialog()
        End If
     
    End Sub

    Private Sub btnStampaGriglia_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnStampaGriglia.Click
        ' The file name is fixed, so every grid print uses the same name. Printing needs neither a
        ' selection nor a prior search and uses whatever the grid currently holds.
        Dim nomeFileHtml As String = "acqua.html"
        Dim f As New frmStampaHtml
      
        ' The value returned by Fn.EsportaGrigliaHtml becomes the document name that frmStampaHtml
        ' displays.
        f.NomeFile = Fn.EsportaGrigliaHtml(grdUtenze, nomeFileHtml, "Utenza acqua", 8)
        f.VisualizzaDocumento()
        f.ShowDialog()


    End Sub

    Private Sub btnRiepilogoDatiSoggetto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRiepilogoDatiSoggetto.Click
        ' The summary is keyed by the holder's tax code taken from the first selected row. Without
        ' a selection, only a message is shown.
        If grdUtenze.SelectedRows.Count > 0 Then
            Dim f As New frmStampaHtml
            f.NomeFile = UtenzeAcquaImportTracciatoMinisteriale.SoggettoStampaDettaglio(grdUtenze.SelectedRows(0).Cells("CodiceFiscaleTitolare").Value.ToString)
            f.VisualizzaDocumento()
            f.ShowDialog()


        Else
            MessageBox.Show("Selezionare un soggetto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

       
    End Sub

    Private Sub btnRicercaIncrociata_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRicercaIncrociata.Click
        ' An early exit keeps the cross-search form from opening without a tax code to search for.
        If grdUtenze.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare l'utenza", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim f As New frmRicercaIncrociata
        ' The same holder tax code is copied into two filter boxes of the cross-search form before
        ' it opens modally.
        f.txtRCFFiltroCodiceFiscalePIVA.Text = grdUtenze.SelectedRows(0).Cells("CodiceFiscaleTitolare").Value.ToString
        f.txtRDIFiltroCodiceFiscalePIVA.Text = grdUtenze.SelectedRows(0).Cells("CodiceFiscaleTitolare").Value.ToString
        f.ShowDialog()

    End Sub

    Private Sub btnSvuotaFiltri_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click
        txtFiltroAnno.Clear()
        txtFiltroCodiceFiscale.Clear()
        txtFiltroCodiceFiscaleErogante.Clear()
        txtFiltroDenominazione.Clear()
        txtFiltroIndirizzo.Clear()
        ' Index 0 resets the type filter to the first entry loaded by CaricaCombo. The grid and
        ' its results are left untouched until the next search.
        cmbFiltroTipoUtenza.SelectedIndex = 0
    End Sub

End Class
