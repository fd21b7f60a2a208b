' Handles the cadastral exploration form's cross-reference grid colouring, the land ownership
' summary print, the context menus on the owner grids, and opening or exporting floor plans. Each
' context menu works in two steps. Its Opening handler hit-tests the mouse over its grid, cancels
' when the pointer is not on a cell, and otherwise stores that DataGridViewRow in the menu's Tag.
' ItemClicked then reads the fiscal code and name from that Tag row, so it depends on Opening
' having run first. Each click builds a ProductLink.Azione, either a one-parameter cross search by
' fiscal code or an "Accertamento" command with a fixed fourteen-entry parameter list, and sends
' it with SendAction. The floor plan handlers pass the selected row's fIDImport and NomeFile to a
' new Planimetrie instance.
Imports System.ComponentModel
Imports LicenseManager

Partial Public Class frmEsploraCatasto
    Inherits LeggiCatasto.LeggiCatastoForm

#Region "Gestione Colori Griglie"

    ''' <summary>
    ''' Normalises three cross-reference columns row by row: "S" or "SI" becomes "SI" and "N" or
    ''' "NO" becomes "NO", each with its own foreground colour. Any other value is left unchanged.
    ''' For example, IncrociaDocfa = "S" becomes a flat button cell showing "SI" in ColorDocfaSI,
    ''' while "N" stays a text cell showing "NO" in ColorDocfaNo. It walks the rows that exist at
    ''' call time, so call it after the grid is filled.
    ''' </summary>
    Public Sub SettaPulsanteColoriIncroci(ByVal griglia As DataGridView)
        For Each r As DataGridViewRow In griglia.Rows
            ' Both the short and the long form match, so a second pass over an already normalised
            ' grid gives the same text and colours; only the button cell is created again.
            If r.Cells("IncrociaDocfa").Value.ToString = "S" Or r.Cells("IncrociaDocfa").Value.ToString = "SI" Then
                Dim btnDocfa As New DataGridViewButtonCell
                ' Flat, not Popup: the button cell under Mono refuses the Popup style.
                btnDocfa.FlatStyle = FlatStyle.Flat
                ' The style and value are set after this swap, so they apply to the new button
                ' cell and not to the replaced one.
                r.Cells("IncrociaDocfa") = btnDocfa
                r.Cells("IncrociaDocfa").Style.ForeColor = ColorDocfaSI
                r.Cells("IncrociaDocfa").Value = "SI"
            ElseIf r.Cells("IncrociaDocfa").Value.ToString = "N" Or r.Cells("IncrociaDocfa").Value.ToString = "NO" Then
                ' Negative values keep their ordinary cell; only the colour and the text change.
                r.Cells("IncrociaDocfa").Style.ForeColor = ColorDocfaNo
                r.Cells("IncrociaDocfa").Value = "NO"
            End If

            ' Same treatment as the Docfa column: a yes value becomes a clickable button cell and
            ' a no value is only recoloured.
            If r.Cells("IncrociaPlanimetria").Value.ToString = "S" Or r.Cells("IncrociaPlanimetria").Value.ToString = "SI" Then
                Dim btnPlanimetria As New DataGridViewButtonCell
                btnPlanimetria.FlatStyle = FlatStyle.Flat
                r.Cells("IncrociaPlanimetria") = btnPlanimetria
                r.Cells("IncrociaPlanimetria").Style.ForeColor = ColorPlanimetrieSI
                r.Cells("IncrociaPlanimetria").Value = "SI"
            ElseIf r.Cells("IncrociaPlanimetria").Value.ToString = "N" Or r.Cells("IncrociaPlanimetria").Value.ToString = "NO" Then
                r.Cells("IncrociaPlanimetria").Style.ForeColor = ColorPlanimetrieNo
                r.Cells("IncrociaPlanimetria").Value = "NO"
            End If

            ' The Tares column is optional and checked on the grid first, so grids without it skip
            ' this block. The Docfa and Planimetria columns are read without such a check, so
            ' every grid passed here must have them.
            If griglia.Columns("IncrociaTares") IsNot Nothing Then
                If r.Cells("IncrociaTares").Value.ToString = "S" Or r.Cells("IncrociaTares").Value.ToString = "SI" Then
                    r.Cells("IncrociaTares").Style.ForeColor = ColorTaresSI
                    r.Cells("IncrociaTares").Value = "SI"
                ElseIf r.Cells("IncrociaTares").Value.ToString = "N" Or r.Cells("IncrociaTares").Value.ToString = "NO" Then
                    r.Cells("IncrociaTares").Style.ForeColor = ColorTaresNo
                    r.Cells("IncrociaTares").Value = "NO"
                End If
            End If
        Next
    End Sub

#End Region

#Region "Selezione Terreni"

    ''' <summary>
    ''' Prints the ownership summary for land parcels. Answering Yes prints a one-row copy of the
    ''' selected parcel; answering No prints the whole bound table. The table goes, with the value
    ''' of cmbFlussoTerreni, to Catasto.TerrenoRiepilogoTitolaritaStampa, which returns the file
    ''' name that frmStampaHtml shows.
    ''' </summary>
    Private Sub btnRTRiepilogoTitolarita_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRTRiepilogoTitolarita.Click
        Dim tb As DataTable
        If grdRTTerreno.Rows.Count > 0 Then
            tb = New DataTable()

            If MessageBox.Show("Cosa si desidera fare?" + vbCrLf + vbCrLf + "SI - Per stampare le titolarità solo per l'immobile selezionato" + vbCrLf + "NO - Per stampare le titolarità di tutti gli immobili in griglia" + vbCrLf + vbCrLf + "NOTA: L'operazione potrebbe durare alcuni minuti in funzione della quantità di dati.", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                ' Checked only on the Yes path, because No needs no selection.
                If grdRTTerreno.SelectedRows.Count = 0 Then
                    MessageBox.Show("Selezionare un terreno per cui stampare le titolarità", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                ' The copy gets the same column names and types as the bound table, so the print
                ' routine receives the same layout in both cases. DataSource is used as a
                ' DataTable here through late binding.
                For Each c As DataColumn In grdRTTerreno.DataSource.Columns
                    tb.Columns.Add(c.ColumnName, c.DataType)
                Next

                ' One empty row is added and then filled by column name from the selected grid
                ' row, so every data column needs a grid column with the same name.
                tb.Rows.Add()

                For Each c As DataColumn In grdRTTerreno.DataSource.Columns
                    tb.Rows(0)(c.ColumnName) = grdRTTerreno.SelectedRows(0).Cells(c.ColumnName).Value
                Next
            Else
                ' The bound table itself is passed, with every row it holds, not a copy.
                tb = grdRTTerreno.DataSource
            End If


            ' The loading indicator covers the report generation and VisualizzaDocumento, and it
            ' is hidden before the modal dialog opens so it does not stay up while the user reads.
            CaricamentoMostra()
            Dim stampa As New frmStampaHtml()
            stampa.NomeFile = LeggiCatasto.Catasto.TerrenoRiepilogoTitolaritaStampa(Fn.ComboOttieniValore(cmbFlussoTerreni), tb)
            stampa.VisualizzaDocumento()
            CaricamentoNascondi()
            stampa.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here
            ' explicitly.
            stampa.Dispose()
        Else
            MessageBox.Show("Nessun terreno presente in griglia", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

#End Region

#Region "Menu Contestuali Titolari"

    'Menu Contestuale sui Soggetti dell'NCEF
    Private Sub ctxMenuSoggettiCatasto_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxMenuSoggettiCatasto.ItemClicked
        ' Runs after ctxMenuSoggettiCatasto_Opening has stored the clicked intestatari row in the
        ' menu's Tag. Every Tag.Cells read below depends on that row.
        Try
            Dim azione As New ProductLink.Azione
            ' RIcerca nel GALLAREX o convalida codice fiscale

            Select Case e.ClickedItem.Name

                Case btnGALLAREXSoggettiCatasto.Name
                    azione.Comando = "RicercaIncrociata_CF"
                    ' The cross search takes a single parameter: the fiscal code of the row that
                    ' was under the mouse when the menu opened.
                    azione.Parametri.Add(ctxMenuSoggettiCatasto.Tag.Cells("CodiceFiscale").Value.ToString)

                Case btnSoggettiGALLAREXCruscottoAccertamenti.Name
                    Dim SezUrbana As String = String.Empty
                    Dim Foglio As String = String.Empty
                    Dim Numero As String = String.Empty
                    Dim Subalterno As String = String.Empty
                    Dim Indirizimmobile As String = String.Empty
                    Dim categoria As String = String.Empty
                    Dim rendita As String = String.Empty
                    'Calcolo dei dati dell'immobile per isolare l'onere del soggetto
                    If grdRIElencoImmobiliFabbricati.DataSource IsNot Nothing AndAlso grdRIElencoImmobiliFabbricati.SelectedRows.Count > 0 Then
                        SezUrbana = grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("SezioneUrbana").Value.ToString
                        Foglio = grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("Foglio").Value.ToString
                        Numero = grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("Numero").Value.ToString
                        Subalterno = grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("Subalterno").Value.ToString
                        Indirizimmobile = grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("IndirizImmobile").Value.ToString
                        categoria = grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("Categoria").Value.ToString
                        rendita = grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("RenditaEuro").Value.ToString
                    ElseIf grdRIElencoImmobiliTerreni.DataSource IsNot Nothing AndAlso grdRIElencoImmobiliTerreni.SelectedRows.Count > 0 Then
                        Foglio = grdRIElencoImmobiliTerreni.SelectedRows(0).Cells("Foglio").Value.ToString
                        Numero = grdRIElencoImmobiliTerreni.SelectedRows(0).Cells("Numero").Value.ToString
                        Subalterno = grdRIElencoImmobiliTerreni.SelectedRows(0).Cells("Subalterno").Value.ToString
                    End If
                    'Calcolo dei dati e poi impacchettamento
                    azione.Comando = "Accertamento"
                    ' The list is positional: fourteen entries in a fixed order, with empty
                    ' strings holding the unused positions. The other three Accertamento branches
                    ' in this file build the same layout, so adding, removing or reordering an
                    ' entry breaks the match between them.
                    azione.Parametri.Add("8") ' tipo soggetto titolare
                    azione.Parametri.Add(ctxMenuSoggettiCatasto.Tag.Cells("CodiceFiscale").Value.ToString) 'CodFisc
                    azione.Parametri.Add("") 'ID
                    azione.Parametri.Add(ctxMenuSoggettiCatasto.Tag.Cells("Denominazione").Value.ToString) 'Denominazione
                    azione.Parametri.Add("")       ' 5
                    azione.Parametri.Add(SezUrbana) 'sezione urbana (se presente)
                    azione.Parametri.Add(Foglio)
                    azione.Parametri.Add(Numero)
                    azione.Parametri.Add("") 'denominatore
                    azione.Parametri.Add(Subalterno)
                    azione.Parametri.Add(Indirizimmobile)
                    azione.Parametri.Add("") 'Classe
                    azione.Parametri.Add(categoria)
                    azione.Parametri.Add(rendita) 'Rendita 
            End Select

            'Invio della chiamata al prodotto
            ProductLink.SendAction(ProductInfo.ProductType.AccertamentoTributi, azione, Sicurezza.Username, Sicurezza.Password)

        Catch ex As Exception
            ' Any exception from reading the cells, building the action or sending it ends here.
            ' The menu is closed before the warning appears.
            ctxMenuSoggettiCatasto.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    'Evento per la gestione dell'abilitazione del menu
    Private Sub ctxMenuSoggettiCatasto_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxMenuSoggettiCatasto.Opening
        ' The right-click does not move the grid selection, so the row is found by converting the
        ' screen mouse position into grid coordinates and hit-testing there.
        Dim posizioneMouse As Point
        Dim HitTestInfo As DataGridView.HitTestInfo
        ' Per gestire la selezione della riga (che non è automatico quando viene aperto il menu contestuale)
        posizioneMouse = grdRIIntestatari.PointToClient(MousePosition)
        HitTestInfo = grdRIIntestatari.HitTest(posizioneMouse.X, posizioneMouse.Y)
        ' HitTest returns -1 for the row over the column headers, -1 for the column over the row
        ' headers, and -1 for both over empty space. In any of these cases the menu does not open,
        ' so ItemClicked never runs with a stale or missing row.
        If HitTestInfo.ColumnIndex = -1 Or HitTestInfo.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If
        ' The row object itself is stored, not its index, and ItemClicked reads its cells later
        ' through late binding on Tag.
        ctxMenuSoggettiCatasto.Tag = grdRIIntestatari.Rows(HitTestInfo.RowIndex)
    End Sub

    'Menu Contestuale sui Titolari dell'NCEF
    Private Sub ctxMenuSoggettiTitolariCatasto_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxMenuSoggettiTitolariCatasto.Opening
        ' Same hit-test pattern as the intestatari menu, applied to grdRIElencoTitolarita.
        Dim posizioneMouse As Point
        Dim HitTestInfo As DataGridView.HitTestInfo
        'Posizione mouse per gestire la selezione della riga (che non è automatico quando viene aperto il menu contestuale)
        posizioneMouse = grdRIElencoTitolarita.PointToClient(MousePosition)
        HitTestInfo = grdRIElencoTitolarita.HitTest(posizioneMouse.X, posizioneMouse.Y)
        If HitTestInfo.ColumnIndex = -1 Or HitTestInfo.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If
        ctxMenuSoggettiTitolariCatasto.Tag = grdRIElencoTitolarita.Rows(HitTestInfo.RowIndex)
    End Sub
    ''' <summary>
    ''' Mirrors the intestatari menu handler but reads the fiscal code and name from the titolarita
    ''' row stored by the Opening handler above.
    ''' </summary>
    Private Sub ctxMenuSoggettiTitolariCatasto_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxMenuSoggettiTitolariCatasto.ItemClicked
        'Selezione del menu
        Try
            Dim azione As New ProductLink.Azione
            ' Ricerca nel GALLAREX o convalida codice fiscale
            Select Case e.ClickedItem.Name
                Case btnGALLAREXSoggettiTitolariCatasto.Name
                    azione.Comando = "RicercaIncrociata_CF"
                    azione.Parametri.Add(ctxMenuSoggettiTitolariCatasto.Tag.Cells("CodiceFiscale").Value.ToString)
                Case btnCruscottoSoggettiTitolariCatasto.Name
                    Dim SezUrbana As String = String.Empty
                    Dim Foglio As String = String.Empty
                    Dim Numero As String = String.Empty
                    Dim Subalterno As String = String.Empty
                    Dim Indirizimmobile As String = String.Empty
                    Dim categoria As String = String.Empty
                    Dim rendita As String = String.Empty
                    'Calcolo dei dati dell'immobile per isolare il ruolo del soggetto.
                    If grdRIElencoImmobiliFabbricati.DataSource IsNot Nothing AndAlso grdRIElencoImmobiliFabbricati.SelectedRows.Count > 0 Then
                        SezUrbana = grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("SezioneUrbana").Value.ToString
                        Foglio = grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("Foglio").Value.ToString
                        Numero = grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("Numero").Value.ToString
                        Subalterno = grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("Subalterno").Value.ToString
                        Indirizimmobile = grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("IndirizImmobile").Value.ToString
                        categoria = grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("Categoria").Value.ToString
                        rendita = grdRIElencoImmobiliFabbricati.SelectedRows(0).Cells("RenditaEuro").Value.ToString
                    ElseIf grdRIElencoImmobiliTerreni.DataSource IsNot Nothing AndAlso grdRIElencoImmobiliTerreni.SelectedRows.Count > 0 Then
                        Foglio = grdRIElencoImmobiliTerreni.SelectedRows(0).Cells("Foglio").Value.ToString
                        Numero = grdRIElencoImmobiliTerreni.SelectedRows(0).Cells("Numero").Value.ToString
                        Subalterno = grdRIElencoImmobiliTerreni.SelectedRows(0).Cells("Subalterno").Value.ToString
                    End If
                    'Calcolo dei dati e impacchettamento
                    azione.Comando = "Accertamento"
                    ' Same fourteen-entry positional layout as the other Accertamento branches;
                    ' keep the order identical.
                    azione.Parametri.Add("8") ' tipo soggetto titolare
                    azione.Parametri.Add(ctxMenuSoggettiTitolariCatasto.Tag.Cells("CodiceFiscale").Value.ToString) 'CodFisc
                    azione.Parametri.Add("") 'ID
                    azione.Parametri.Add(ctxMenuSoggettiTitolariCatasto.Tag.Cells("Denominazione").Value.ToString) 'Denominazione  
                    azione.Parametri.Add("")       ' 5
                    azione.Parametri.Add(SezUrbana) 'sezione urbana (se presente)
                    azione.Parametri.Add(Foglio)
                    azione.Parametri.Add(Numero)
                    azione.Parametri.Add("") 'denominatore
                    azione.Parametri.Add(Subalterno)
                    azione.Parametri.Add(Indirizimmobile)
                    azione.Parametri.Add("") 'Classe
                    azione.Parametri.Add(categoria)
                    azione.Parametri.Add(rendita) 'Rendita
            End Select

            'Chiamata al prodotto
            ProductLink.SendAction(ProductInfo.ProductType.AccertamentoTributi, azione, Sicurezza.Username, Sicurezza.Password)

        Catch ex As Exception
            ' Exceptions from the Tag cells, the grid reads or SendAction are shown as a warning
            ' once the menu is closed.
            ctxMenuSoggettiTitolariCatasto.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    'Menu Contestuale sui Titolari dell'NCEF(fabbricati)
    Private Sub ctxMenuFabbricatiTitolari_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxMenuFabbricatiTitolari.Opening
        ' Same hit-test pattern, applied to the ownership grid for buildings,
        ' grdRFElencoTitolarita.
        Dim posizioneMouse As Point
        Dim HitTestInfo As DataGridView.HitTestInfo

        ' Per gestire la selezione della riga (che non è automatico quando viene aperto il menu contestuale)
        posizioneMouse = grdRFElencoTitolarita.PointToClient(MousePosition)
        HitTestInfo = grdRFElencoTitolarita.HitTest(posizioneMouse.X, posizioneMouse.Y)

        If HitTestInfo.ColumnIndex = -1 Or HitTestInfo.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If

        ctxMenuFabbricatiTitolari.Tag = grdRFElencoTitolarita.Rows(HitTestInfo.RowIndex)
    End Sub
    ''' <summary>
    ''' The fiscal code and name come from the Tag row. The property fields come directly from the
    ''' first selected row of grdRFFabbricati, with no fallback to another grid, so that grid's
    ''' selection decides which building is sent.
    ''' </summary>
    Private Sub ctxMenuFabbricatiTitolari_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxMenuFabbricatiTitolari.ItemClicked
        Try
            Dim azione As New ProductLink.Azione

            ' RIcerca nel GALLAREX o convalida codice fiscale

            Select Case e.ClickedItem.Name

                Case btnGALLAREXFabbricatiTitolariCatasto.Name
                    azione.Comando = "RicercaIncrociata_CF"
                    azione.Parametri.Add(ctxMenuFabbricatiTitolari.Tag.Cells("CodiceFiscale").Value.ToString)

                Case btnCruscottoFabbricatoTitolariCatasto.Name

                    azione.Comando = "Accertamento"
                    azione.Parametri.Add("8") ' tipo soggetto titolare
                    azione.Parametri.Add(ctxMenuFabbricatiTitolari.Tag.Cells("CodiceFiscale").Value.ToString) 'CodFisc
                    azione.Parametri.Add("") 'ID
                    azione.Parametri.Add(ctxMenuFabbricatiTitolari.Tag.Cells("Denominazione").Value.ToString) 'Denominazione 
                    azione.Parametri.Add("")       ' 5
                    ' Positions 6 to 14 are filled straight from grdRFFabbricati, in the same
                    ' order as the other Accertamento branches.
                    azione.Parametri.Add(grdRFFabbricati.SelectedRows(0).Cells("SezioneUrbana").Value.ToString) 'sezione urbana (se presente)
                    azione.Parametri.Add(grdRFFabbricati.SelectedRows(0).Cells("Foglio").Value.ToString)
                    azione.Parametri.Add(grdRFFabbricati.SelectedRows(0).Cells("Numero").Value.ToString)
                    azione.Parametri.Add("") 'denominatore
                    azione.Parametri.Add(grdRFFabbricati.SelectedRows(0).Cells("Subalterno").Value.ToString)
                    azione.Parametri.Add(grdRFFabbricati.SelectedRows(0).Cells("IndirizImmobile").Value.ToString)
                    azione.Parametri.Add("") 'Classe
                    azione.Parametri.Add(grdRFFabbricati.SelectedRows(0).Cells("Categoria").Value.ToString)
                    azione.Parametri.Add(grdRFFabbricati.SelectedRows(0).Cells("RenditaEuro").Value.ToString) 'Rendita

            End Select

            ProductLink.SendAction(ProductInfo.ProductType.AccertamentoTributi, azione, Sicurezza.Username, Sicurezza.Password)

        Catch ex As Exception
            ' A failure in any of those cell reads or in sending ends here, with the menu closed
            ' before the warning.
            ctxMenuFabbricatiTitolari.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub


    'Menu Contestuale sui Titolari dei terreni
    Private Sub ctxMenuTerreniTitolari_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxMenuTerreniTitolari.Opening
        ' Same hit-test pattern, applied to the ownership grid for land parcels,
        ' grdRTElencoTitolarita.
        Dim posizioneMouse As Point
        Dim HitTestInfo As DataGridView.HitTestInfo

        ' Per gestire la selezione della riga (che non è automatico quando viene aperto il menu contestuale)
        posizioneMouse = grdRTElencoTitolarita.PointToClient(MousePosition)
        HitTestInfo = grdRTElencoTitolarita.HitTest(posizioneMouse.X, posizioneMouse.Y)

        If HitTestInfo.ColumnIndex = -1 Or HitTestInfo.RowIndex = -1 Then
            e.Cancel = True
            Exit Sub
        End If

        ctxMenuTerreniTitolari.Tag = grdRTElencoTitolarita.Rows(HitTestInfo.RowIndex)
    End Sub
    ''' <summary>
    ''' The owner data comes from the Tag row, and the parcel data comes from the first selected row
    ''' of grdRTTerreno.
    ''' </summary>
    Private Sub ctxMenuTerreniTitolari_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxMenuTerreniTitolari.ItemClicked
        Try
            Dim azione As New ProductLink.Azione

            ' RIcerca nel GALLAREX o convalida codice fiscale

            Select Case e.ClickedItem.Name
                'Selezioni di aprire il menu GALLAREX 
                Case btnGALLAREXTerreniTitolariCatasto.Name
                    azione.Comando = "RicercaIncrociata_CF"
                    azione.Parametri.Add(ctxMenuTerreniTitolari.Tag.Cells("CodiceFiscale").Value.ToString)
                    'Selezione di aprire il menu accertamenti
                Case btnCruscottoTerrenoTitolariCatasto.Name
                    ' Only foglio, numero and subalterno are taken from the parcel; every other
                    ' property position is sent empty.
                    azione.Comando = "Accertamento"
                    azione.Parametri.Add("8") ' tipo soggetto titolare
                    azione.Parametri.Add(ctxMenuTerreniTitolari.Tag.Cells("CodiceFiscale").Value.ToString) 'CodFisc
                    azione.Parametri.Add("") 'ID
                    azione.Parametri.Add(ctxMenuTerreniTitolari.Tag.Cells("Denominazione").Value.ToString) 'Denominazione 
                    azione.Parametri.Add("")       ' 5
                    ' The urban section position is kept but left empty.
                    azione.Parametri.Add("") 'sezione urbana (se presente)
                    azione.Parametri.Add(grdRTTerreno.SelectedRows(0).Cells("Foglio").Value.ToString)
                    azione.Parametri.Add(grdRTTerreno.SelectedRows(0).Cells("Numero").Value.ToString)
                    azione.Parametri.Add("") 'denominatore
                    azione.Parametri.Add(grdRTTerreno.SelectedRows(0).Cells("Subalterno").Value.ToString)
                    ' These four blanks fill positions 11 to 14 (address, class, category,
                    ' rendita), so the list still has the fourteen entries the other branches
                    ' send.
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")

            End Select

            ProductLink.SendAction(ProductInfo.ProductType.AccertamentoTributi, azione, Sicurezza.Username, Sicurezza.Password)

        Catch ex As Exception
            ' Errors from the cell reads or the send are reported here after the menu closes.
            ctxMenuTerreniTitolari.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the grid's first selected row, not the row in e, to choose the floor plan. fIDImport
    ''' and NomeFile identify it for Planimetrie.MostraPlanimetria, and any failure is shown as a
    ''' warning.
    ''' </summary>
    Private Sub grdRFElencoPlanimetrie_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRFElencoPlanimetrie.CellDoubleClick
        Try
            Dim pl As New Planimetrie
            pl.MostraPlanimetria(grdRFElencoPlanimetrie.SelectedRows(0).Cells("fIDImport").Value.ToString, _
                              grdRFElencoPlanimetrie.SelectedRows(0).Cells("NomeFile").Value.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Same as the buildings handler, for the land floor plan grid.
    ''' </summary>
    Private Sub grdRTElencoPlanimetrie_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdRTElencoPlanimetrie.CellDoubleClick
        Try
            Dim pl As New Planimetrie
            pl.MostraPlanimetria(grdRTElencoPlanimetrie.SelectedRows(0).Cells("fIDImport").Value.ToString, _
                             grdRTElencoPlanimetrie.SelectedRows(0).Cells("NomeFile").Value.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Returns without a message when no plan is selected. Otherwise it hands the same two
    ''' identifying values to Planimetrie.Esporta.
    ''' </summary>
    Private Sub btnTerrenoPlanimetrieEsporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTerrenoPlanimetrieEsporta.Click
        If grdRTElencoPlanimetrie.SelectedRows.Count = 0 Then Exit Sub
        Try
            Dim pl As New Planimetrie
            pl.Esporta(grdRTElencoPlanimetrie.SelectedRows(0).Cells("fIDImport").Value.ToString, _
                       grdRTElencoPlanimetrie.SelectedRows(0).Cells("NomeFile").Value.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Export for the buildings floor plan grid, with the same early return and warning behaviour
    ''' as the land version.
    ''' </summary>
    Private Sub btnFabbricatiPlanimetrieEsporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFabbricatiPlanimetrieEsporta.Click
        If grdRFElencoPlanimetrie.SelectedRows.Count = 0 Then Exit Sub
        Try
            Dim pl As New Planimetrie
            pl.Esporta(grdRFElencoPlanimetrie.SelectedRows(0).Cells("fIDImport").Value.ToString, _
                       grdRFElencoPlanimetrie.SelectedRows(0).Cells("NomeFile").Value.ToString)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
#End Region

End Class
