' Manages the crossing grid of the cadastral explorer form. SettaPulsanteColoriIncroci rewrites
' each crossing flag to "SI" or "NO", colours it, and turns positive Docfa and Planimetrie flags
' into button cells. grdIncroci_CellClick compares against exactly "SI", so the grid must be
' normalised first. Clicking such a button opens a modal detail window for the selected parcel.
' InizializzaDettaglioSincronizzazione stores tipoSincronizzazione, and ScaricaDatiGestionaleICI
' later reads it to pick the ICI query. Selection changes clear the detail grids until that reload
' runs.
Imports System.ComponentModel

Partial Public Class frmEsploraIncrocio
    Inherits LeggiCatasto.LeggiCatastoForm

#Region "Variabili"
   
#End Region


#Region "Metodi"

    

 
    ''' <summary>
    ''' Walks every row and handles nine flag columns in the same way. "S" or "SI" becomes "SI" with
    ''' the positive colour, and "N" or "NO" becomes "NO" with the negative colour. Any other text,
    ''' including the empty string a DBNull value gives, is left as it is and not coloured. Every
    ''' named column must exist in the grid, or the Cells indexer throws. Example: "S" in
    ''' IncrociaDocfa becomes a flat button cell showing "SI" in ColorDocfaSI.
    ''' </summary>
    Public Sub SettaPulsanteColoriIncroci(ByVal griglia As DataGridView)
        ' Sistemo i colori dei pulsanti per Docfa, Planimetrie, Anagrafe e Utenze
        Dim cell As DataGridViewButtonCell

        ' Rows are processed independently, so running the method again on an already normalised
        ' grid gives the same result: "SI" and "NO" still match their own branches.
        For Each riga As DataGridViewRow In griglia.Rows

            ' Docfa
            If riga.Cells("IncrociaDocfa").Value.ToString = "S" Or riga.Cells("IncrociaDocfa").Value.ToString = "SI" Then
                ' Only Docfa and Planimetrie get button cells, and only on positive rows, so only
                ' cells that can open a detail window look clickable. Negative rows keep their
                ' original cell type.
                cell = New DataGridViewButtonCell()
                ' Flat, not Popup: the button cell under Mono refuses the Popup style.
                cell.FlatStyle = FlatStyle.Flat
                ' The new cell replaces the old one, value and style included. That is why colour
                ' and value are set afterwards, through the row indexer, on the cell now in place.
                riga.Cells("IncrociaDocfa") = cell
                riga.Cells("IncrociaDocfa").Style.ForeColor = ColorDocfaSI
                ' Writing the full "SI" matters because the click handler tests for exactly that
                ' text, not "S".
                riga.Cells("IncrociaDocfa").Value = "SI"
            ElseIf riga.Cells("IncrociaDocfa").Value.ToString = "N" Or riga.Cells("IncrociaDocfa").Value.ToString = "NO" Then
                riga.Cells("IncrociaDocfa").Style.ForeColor = ColorDocfaNo
                riga.Cells("IncrociaDocfa").Value = "NO"
            End If

            ' Planimetrie
            If riga.Cells("IncrociaPlanimetrie").Value.ToString = "S" Or riga.Cells("IncrociaPlanimetrie").Value.ToString = "SI" Then
                cell = New DataGridViewButtonCell()
                cell.FlatStyle = FlatStyle.Flat
                riga.Cells("IncrociaPlanimetrie") = cell
                riga.Cells("IncrociaPlanimetrie").Style.ForeColor = ColorPlanimetrieSI
                riga.Cells("IncrociaPlanimetrie").Value = "SI"
            ElseIf riga.Cells("IncrociaPlanimetrie").Value.ToString = "N" Or riga.Cells("IncrociaPlanimetrie").Value.ToString = "NO" Then
                riga.Cells("IncrociaPlanimetrie").Style.ForeColor = ColorPlanimetrieNo
                riga.Cells("IncrociaPlanimetrie").Value = "NO"
            End If

            ' Anagrafe
            If riga.Cells("IncrociaAnagrafe").Value.ToString = "S" Or riga.Cells("IncrociaAnagrafe").Value.ToString = "SI" Then
                ' From Anagrafe onward the columns are only recoloured and normalised; their cells
                ' stay as they are, so clicking them opens nothing.
                riga.Cells("IncrociaAnagrafe").Style.ForeColor = ColorAnagrafeSI
                riga.Cells("IncrociaAnagrafe").Value = "SI"
            ElseIf riga.Cells("IncrociaAnagrafe").Value.ToString = "N" Or riga.Cells("IncrociaAnagrafe").Value.ToString = "NO" Then
                riga.Cells("IncrociaAnagrafe").Style.ForeColor = ColorAnagrafeNo
                riga.Cells("IncrociaAnagrafe").Value = "NO"
            End If

            ' Utenze elettriche
            If riga.Cells("IncrociaUtenzeElettriche").Value.ToString = "S" Or riga.Cells("IncrociaUtenzeElettriche").Value.ToString = "SI" Then
                riga.Cells("IncrociaUtenzeElettriche").Style.ForeColor = ColorUtenzeEleSI
                riga.Cells("IncrociaUtenzeElettriche").Value = "SI"
            ElseIf riga.Cells("IncrociaUtenzeElettriche").Value.ToString = "N" Or riga.Cells("IncrociaUtenzeElettriche").Value.ToString = "NO" Then
                riga.Cells("IncrociaUtenzeElettriche").Style.ForeColor = ColorUtenzeEleNo
                riga.Cells("IncrociaUtenzeElettriche").Value = "NO"
            End If

            ' Utenze gas
            If riga.Cells("IncrociaUtenzeGas").Value.ToString = "S" Or riga.Cells("IncrociaUtenzeGas").Value.ToString = "SI" Then
                riga.Cells("IncrociaUtenzeGas").Style.ForeColor = ColorUtenzeGasSI
                riga.Cells("IncrociaUtenzeGas").Value = "SI"
            ElseIf riga.Cells("IncrociaUtenzeGas").Value.ToString = "N" Or riga.Cells("IncrociaUtenzeGas").Value.ToString = "NO" Then
                riga.Cells("IncrociaUtenzeGas").Style.ForeColor = ColorUtenzeGasNo
                riga.Cells("IncrociaUtenzeGas").Value = "NO"
            End If

            ' Locazioni
            If riga.Cells("IncrociaLocazioni").Value.ToString = "S" Or riga.Cells("IncrociaLocazioni").Value.ToString = "SI" Then
                riga.Cells("IncrociaLocazioni").Style.ForeColor = ColorLocazioniSI
                riga.Cells("IncrociaLocazioni").Value = "SI"
            ElseIf riga.Cells("IncrociaLocazioni").Value.ToString = "N" Or riga.Cells("IncrociaLocazioni").Value.ToString = "NO" Then
                riga.Cells("IncrociaLocazioni").Style.ForeColor = ColorLocazioniNo
                riga.Cells("IncrociaLocazioni").Value = "NO"
            End If

            ' IncrociaVersamentiICI
            If riga.Cells("IncrociaVersamentiICI").Value.ToString = "S" Or riga.Cells("IncrociaVersamentiICI").Value.ToString = "SI" Then
                riga.Cells("IncrociaVersamentiICI").Style.ForeColor = VersamentiICISI
                riga.Cells("IncrociaVersamentiICI").Value = "SI"
            ElseIf riga.Cells("IncrociaVersamentiICI").Value.ToString = "N" Or riga.Cells("IncrociaVersamentiICI").Value.ToString = "NO" Then
                riga.Cells("IncrociaVersamentiICI").Style.ForeColor = VersamentiICINo
                riga.Cells("IncrociaVersamentiICI").Value = "NO"
            End If

            ' IncrociaVersamentiTASI
            If riga.Cells("IncrociaVersamentiTASI").Value.ToString = "S" Or riga.Cells("IncrociaVersamentiTASI").Value.ToString = "SI" Then
                riga.Cells("IncrociaVersamentiTASI").Style.ForeColor = VersamentiTASISI
                riga.Cells("IncrociaVersamentiTASI").Value = "SI"
            ElseIf riga.Cells("IncrociaVersamentiTASI").Value.ToString = "N" Or riga.Cells("IncrociaVersamentiTASI").Value.ToString = "NO" Then
                riga.Cells("IncrociaVersamentiTASI").Style.ForeColor = VersamentiTASINo
                riga.Cells("IncrociaVersamentiTASI").Value = "NO"
            End If

            ' IncrociaTarsu
            If riga.Cells("IncrociaTarsu").Value.ToString = "S" Or riga.Cells("IncrociaTarsu").Value.ToString = "SI" Then
                riga.Cells("IncrociaTarsu").Style.ForeColor = GestionaleTarsuSI
                riga.Cells("IncrociaTarsu").Value = "SI"
            ElseIf riga.Cells("IncrociaTarsu").Value.ToString = "N" Or riga.Cells("IncrociaTarsu").Value.ToString = "NO" Then
                riga.Cells("IncrociaTarsu").Style.ForeColor = GestionaleTarsuNO
                riga.Cells("IncrociaTarsu").Value = "NO"
            End If

        Next

    End Sub
    ''' <summary>
    ''' Reads the parcel from SelectedRows(0), not from e.RowIndex, so it relies on the clicked row
    ''' already being selected; with no selected row the index throws. The handler is late-bound
    ''' because sender is typed Object.
    ''' </summary>
    Private Sub grdIncroci_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdIncroci.CellClick

        ' Apre la finestra della docfa quando si clicca sulle colonne 
        ' Apre la finestra della planimetria

        ' Docfa
        If sender.Columns("IncrociaDocfa") Is Nothing Or e.RowIndex = -1 Then
        ElseIf e.ColumnIndex = sender.Columns("IncrociaDocfa").Index Then
            ' In the Docfa column, a non-"SI" value exits the whole handler. An "SI" value opens
            ' the window and then falls through to the Planimetrie block, where the column index
            ' no longer matches, so nothing more happens. A header click (RowIndex -1) skips this
            ' block and exits at the Planimetrie check.
            If sender.SelectedRows(0).Cells("IncrociaDocfa").Value.ToString = "SI" Then
                Dim docfa As New frmDocfa()
                With docfa
                    ' SezioneUrbana is optional: the columns are searched by name, and if none is
                    ' found the section label stays blank. Foglio, Numero and Subalterno are read
                    ' directly and must exist. The denominator is always left empty.
                    .lblSezione.Text = If(CType(sender.Columns, DataGridViewColumnCollection).Cast(Of DataGridViewColumn).Where(Function(x) x.Name = "SezioneUrbana").FirstOrDefault Is Nothing, "", sender.SelectedRows(0).Cells("SezioneUrbana").Value.ToString)
                    .lblFoglio.Text = sender.SelectedRows(0).Cells("Foglio").Value.ToString
                    .lblNumero.Text = sender.SelectedRows(0).Cells("Numero").Value.ToString
                    .lblDenominatore.Text = ""
                    .lblSubalterno.Text = sender.SelectedRows(0).Cells("Subalterno").Value.ToString
                End With
                ' ShowDialog is modal, so the grid cannot be used again until the Docfa window is
                ' closed.
                docfa.ShowDialog()
            Else
                Exit Sub
            End If
        End If

        ' Planimetrie
        If sender.Columns("IncrociaPlanimetrie") Is Nothing Or e.RowIndex = -1 Then
            ' Leaves when the grid has no Planimetrie column or the click was on the header row,
            ' so the lookups below never run on a missing column or row -1.
            Exit Sub
        ElseIf e.ColumnIndex = sender.Columns("IncrociaPlanimetrie").Index Then
            If sender.SelectedRows(0).Cells("IncrociaPlanimetrie").Value.ToString = "SI" Then
                Dim planimetrie As New frmPlanimetrie()
                With planimetrie
                    .lblSezione.Text = If(CType(sender.Columns, DataGridViewColumnCollection).Cast(Of DataGridViewColumn).Where(Function(x) x.Name = "SezioneUrbana").FirstOrDefault Is Nothing, "", sender.SelectedRows(0).Cells("SezioneUrbana").Value.ToString)
                    .lblFoglio.Text = sender.SelectedRows(0).Cells("Foglio").Value.ToString
                    .lblNumero.Text = sender.SelectedRows(0).Cells("Numero").Value.ToString
                    .lblDenominatore.Text = ""
                    .lblSubalterno.Text = sender.SelectedRows(0).Cells("Subalterno").Value.ToString
                End With
                ' Opened modally, filled the same way as the Docfa window, including the optional
                ' section.
                planimetrie.ShowDialog()
            End If
        End If

    End Sub
    ''' <summary>
    ''' One flag, CatastoEnterprise from the current product configuration, sets all ten controls,
    ''' so the method can hide them as well as show them. The hidden combos are still filled by
    ''' InizializzaFiltri; they are only invisible.
    ''' </summary>
    Public Sub SettaInterfacciaEnterprise()
        ' Visualizzazione in funzione della presenza del tipo prodotto
        lblFiltroVersamentiICI.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
        cmbFiltroVersamentiICI.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
        lblFiltroVersamentiTASI.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
        cmbFiltroVersamentiTASI.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
        lblFiltroGestionaleTarsu.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
        cmbFiltroGestionaleTarsu.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
        lblIncVersICILabel.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
        lblIncVersICI.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
        lblIncVersTASILabel.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
        lblIncVersTASI.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
    End Sub
    ''' <summary>
    ''' Sets the status labels and the yearly details from the synchronisation data. Each pair of
    ''' opposite labels ends with exactly one of the two visible.
    ''' </summary>
    Public Sub InizializzaDettaglioSincronizzazione()

        ' Inizializza lo stato della sincronizzazione col gestionale e le info allegate
        Dim dt As DataTable

        ' Determina lo stato della sincronizzazione
        If Sincronizzazione.CatastoGestionaleICISincronizzati = True Then
            lblNonSincronizzati.Visible = False
            lblSincronizzati.Visible = True
            ' tipoSincronizzazione is assigned only in the synchronised branch. When not
            ' synchronised it keeps its previous value, and ScaricaDatiGestionaleICI then finds
            ' none of its known types or reuses the old one.
            Me.tipoSincronizzazione = Sincronizzazione.OttieniTipoSincronizzazione
        Else
            lblNonSincronizzati.Visible = True
            lblSincronizzati.Visible = False
        End If


        ' Sincronizzazione docfa
        If LicenseManager.ProductConnection.ProductConnectionIsValid(LicenseManager.ProductInfo.ProductType.SincronizzazioneDocfa) Then
            ' Docfa connection status depends only on whether the product connection for
            ' SincronizzazioneDocfa is valid, not on the ICI synchronisation state above.
            lblDocfaConnesso.Visible = True
            lblDocfaNonConnesso.Visible = False
        Else
            lblDocfaConnesso.Visible = False
            lblDocfaNonConnesso.Visible = True
        End If

        ' Dettaglio incroci
        dt = Sincronizzazione.OttieniDettagliSincronizzazione

        ' Only the first row of the details table is read, so the table must hold at least one row
        ' or Rows(0) throws. DBNull fields show as empty text.
        lblIncCatasto.Text = dt.Rows(0).Item("FlussoCatasto").ToString
        lblIncAnagrafe.Text = dt.Rows(0).Item("AnnoAnagrafe").ToString
        lblIncUtenzeElettriche.Text = dt.Rows(0).Item("AnnoUtenzeElettriche").ToString
        lblIncUtenzeGas.Text = dt.Rows(0).Item("AnnoUtenzeGas").ToString
        lblIncVersICI.Text = dt.Rows(0).Item("AnnoVersamentiICI").ToString
        lblIncVersTASI.Text = dt.Rows(0).Item("AnnoVersamentiTASI").ToString
    End Sub
    ''' <summary>
    ''' The first three combos must already hold items from elsewhere, because setting SelectedIndex
    ''' 0 on an empty combo throws. The other combos are only appended to, so a second call would
    ''' duplicate their entries.
    ''' </summary>
    Public Sub InizializzaFiltri()

        cmbFiltroIncrocio.SelectedIndex = 0
        cmbFiltroIdentificativoVuoto.SelectedIndex = 0
        cmbFiltroBancaDati.SelectedIndex = 0

        ' The "SI" and "NO" entries match the normalised text that SettaPulsanteColoriIncroci
        ' writes into the grid cells. Each combo starts with an empty entry.
        cmbFiltroDiffRendita.Items.Add("")
        cmbFiltroDiffRendita.Items.Add("SI")
        cmbFiltroDiffRendita.Items.Add("NO")

        cmbFiltroDiffCategoria.Items.Add("")
        cmbFiltroDiffCategoria.Items.Add("SI")
        cmbFiltroDiffCategoria.Items.Add("NO")

        cmbFiltroDiffPossesso.Items.Add("")
        cmbFiltroDiffPossesso.Items.Add("SI")
        cmbFiltroDiffPossesso.Items.Add("NO")

        cmbFiltroDiffCodFiscale.Items.Add("")
        cmbFiltroDiffCodFiscale.Items.Add("SI")
        cmbFiltroDiffCodFiscale.Items.Add("NO")

        cmbFiltroDiffDenominazione.Items.Add("")
        cmbFiltroDiffDenominazione.Items.Add("SI")
        cmbFiltroDiffDenominazione.Items.Add("NO")

        cmbFiltroDiffIndirizzo.Items.Add("")
        cmbFiltroDiffIndirizzo.Items.Add("SI")
        cmbFiltroDiffIndirizzo.Items.Add("NO")

        cmbFiltroDocfa.Items.Add("")
        cmbFiltroDocfa.Items.Add("SI")
        cmbFiltroDocfa.Items.Add("NO")

        cmbFiltroPlanimetrie.Items.Add("")
        cmbFiltroPlanimetrie.Items.Add("SI")
        cmbFiltroPlanimetrie.Items.Add("NO")

        cmbFiltroAnagrafeResidenti.Items.Add("")
        cmbFiltroAnagrafeResidenti.Items.Add("SI")
        cmbFiltroAnagrafeResidenti.Items.Add("NO")

        cmbFiltroUtenzeElettriche.Items.Add("")
        cmbFiltroUtenzeElettriche.Items.Add("SI")
        cmbFiltroUtenzeElettriche.Items.Add("NO")

        cmbFiltroUtenzeGas.Items.Add("")
        cmbFiltroUtenzeGas.Items.Add("SI")
        cmbFiltroUtenzeGas.Items.Add("NO")

        cmbFiltroLocazioni.Items.Add("")
        cmbFiltroLocazioni.Items.Add("SI")
        cmbFiltroLocazioni.Items.Add("NO")

        ' The ICI, TASI and Tarsu combos are filled even when SettaInterfacciaEnterprise hides
        ' them.
        cmbFiltroVersamentiICI.Items.Add("")
        cmbFiltroVersamentiICI.Items.Add("SI")
        cmbFiltroVersamentiICI.Items.Add("NO")

        cmbFiltroVersamentiTASI.Items.Add("")
        cmbFiltroVersamentiTASI.Items.Add("SI")
        cmbFiltroVersamentiTASI.Items.Add("NO")

        cmbFiltroGestionaleTarsu.Items.Add("")
        cmbFiltroGestionaleTarsu.Items.Add("SI")
        cmbFiltroGestionaleTarsu.Items.Add("NO")
    End Sub
    ''' <summary>
    ''' Clearing both detail grids whenever the selection moves means neither panel can show data
    ''' for a row other than the selected one. The panels stay empty until they are reloaded.
    ''' </summary>
    Private Sub grdIncroci_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdIncroci.SelectionChanged
        ' Reinizializza il pannello dei dati del catasto e del gestionale ICI quando cambia una riga

        Me.grdDatiCatasto.DataSource = Nothing
        ' The prompt text goes back into the count label because no count applies after the grid
        ' has been cleared.
        Me.lblNumeroDatiCatasto.Text = "Doppio click sulla riga d'incrocio per scaricare i dati"
        Me.grdDatiGestionaleICI.DataSource = Nothing
        Me.lblNumeroDatiGestionaleICI.Text = "Doppio click sulla riga d'incrocio per scaricare i dati"

    End Sub
    ''' <summary>
    ''' Chooses between two ICI queries by tipoSincronizzazione: by owner, or by the ANCI/CNC
    ''' layout. Both take Sezione, Foglio, Numero, Subalterno and IndirizzoGestionale from the first
    ''' selected row, plus Nothing and False. Any other sync type leaves the grid as it is, usually
    ''' empty after a selection change. The count label is still updated, so it shows "0 righe
    ''' trovate".
    ''' </summary>
    Public Sub ScaricaDatiGestionaleICI()
        ' --------------------------------------------------------------------------------------
        ' Scarica i dati gestionali ICI quando si fa il doppio click sulla riga di incrocio
        ' --------------------------------------------------------------------------------------

        If Me.tipoSincronizzazione = Sincronizzazione.SINCRONIZZAZIONE_CATASTO_ICI_PROPRIETARIO Then
            ' Sincronizzazione col tracciato per proprietario
            Fn.GrigliaRiempi(Me.grdDatiGestionaleICI, Catasto.OttieniDettaglioGestionaleICI_TracciatoProprietario(grdIncroci.SelectedRows(0).Cells("Sezione").Value.ToString, grdIncroci.SelectedRows(0).Cells("Foglio").Value.ToString, grdIncroci.SelectedRows(0).Cells("Numero").Value.ToString, grdIncroci.SelectedRows(0).Cells("Subalterno").Value.ToString, grdIncroci.SelectedRows(0).Cells("IndirizzoGestionale").Value.ToString, Nothing, False))
        ElseIf Me.tipoSincronizzazione = Sincronizzazione.SINCRONIZZAZIONE_CATASTO_ICI_ANCI_CNC Then
            ' Sincronizzazione col tracciato CNC / ANCI
            Fn.GrigliaRiempi(Me.grdDatiGestionaleICI, Catasto.OttieniDettaglioGestionaleICI_TracciatoAnciCNC(grdIncroci.SelectedRows(0).Cells("Sezione").Value.ToString, grdIncroci.SelectedRows(0).Cells("Foglio").Value.ToString, grdIncroci.SelectedRows(0).Cells("Numero").Value.ToString, grdIncroci.SelectedRows(0).Cells("Subalterno").Value.ToString, grdIncroci.SelectedRows(0).Cells("IndirizzoGestionale").Value.ToString, Nothing, False))

        End If
        ' Rows.Count includes the placeholder new row when the grid allows adding rows, so the
        ' reported count can be one higher than the rows of data.
        Me.lblNumeroDatiGestionaleICI.Text = Me.grdDatiGestionaleICI.Rows.Count.ToString & " righe trovate"
    End Sub


#End Region

#Region "Funzioni"

  
#End Region

End Class
