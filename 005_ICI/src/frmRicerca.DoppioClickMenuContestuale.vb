' Handles the interactive events of the search form. Double-clicking a row, or pressing Enter, in
' the owners, buildings, land, notary and notes grids runs the matching searches. Detail buttons
' open modal detail forms, print buttons export a grid to HTML, and reset buttons clear the filter
' inputs. The grid handlers share one shape: they act only while scattaEventi is True and a row is
' selected, call CaricamentoMostra, run their searches inside a Try that reports errors in a
' message box, then call CaricamentoNascondi. Right-click menus work in two steps that must happen
' in order: Opening stores the row under the pointer in the menu's Tag, and ItemClicked reads that
' row to build a LicenseManager.ProductLink.Azione, which it sends with the Sicurezza credentials.
Imports System.ComponentModel
Imports LicenseManager

Partial Public Class frmRicerca
    Inherits ICIForm

#Region "Note: griglia note soggetti"
    ''' <summary>
    ''' Any change of note selection empties the subjects and properties grids and resets their
    ''' labels, so the details of the previously chosen note do not stay on screen. They are filled
    ''' again only when a note is double-clicked or Enter is pressed on it.
    ''' </summary>
    Private Sub grdNote_SelectionChanged(sender As Object, e As EventArgs) Handles grdNote.SelectionChanged
        grdNoteImmobili.DataSource = Nothing
        grdNoteSoggetti.DataSource = Nothing
        lblNoteNumeroImmobili.Text = "Selezionare la nota"
        lblNoteNumeroSoggetti.Text = "Selezionare la nota"
    End Sub

    ' Associato al click di btnNotaVisualizza
    Private Sub btnNotaVisualizza_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNotaVisualizza.Click
        ' With no selected row the click does nothing; otherwise IDImport and NumeroNota come from
        ' the first selected row.
        If grdNote.SelectedRows.Count > 0 Then
            CaricamentoMostra()
            ' Visualizza atto
            Dim frm As New frmAtto
            frm.IDImport = grdNote.SelectedRows(0).Cells("IDImport").Value.ToString()
            frm.NumeroNota = grdNote.SelectedRows(0).Cells("NumeroNota").Value.ToString()
            frm.CaricaAtto()
            ' CaricamentoNascondi runs before ShowDialog, so only CaricaAtto sits between the two
            ' Caricamento calls, not the time the modal dialog stays open.
            CaricamentoNascondi()
            frm.ShowDialog()
        End If
    End Sub

    Private Sub grdNote_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdNote.CellDoubleClick
        ' RowIndex -1 is a header double-click and is ignored. The Enter key path passes a
        ' synthetic row 0, which passes this test; apart from this check the handler never uses
        ' the row in e.
        If e.RowIndex > -1 AndAlso scattaEventi AndAlso grdNote.SelectedRows.Count > 0 Then
            CaricamentoMostra()

            Try
                Dim soggetti As New List(Of ImmobiliSoggettiTitolari)
                ' The subjects list returned for the note goes straight into NotaRicercaImmobili,
                ' so the subjects search must run first. If it throws, the properties search is
                ' skipped.
                soggetti = NotaRicercaSoggetti()
                ' Carica gli immobili relativi alla nota e ad uno o più soggetti
                NotaRicercaImmobili(soggetti)
            Catch ex As Exception
                ' CaricamentoNascondi sits after the Try, so it runs whether the searches succeed
                ' or fail.
                MsgBox(ex.Message)
            End Try
            CaricamentoNascondi()

        End If
    End Sub
#End Region

#Region "Intestatari: note e immobili, cambio intestatario"
    ' L'utente ha doppio cliccato la riga nella griglia degli intestatari
    Private Sub grdIntestatario_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdIntestatario.CellDoubleClick
        ' No RowIndex check is made here; the handler relies only on scattaEventi and the current
        ' selection.
        If scattaEventi AndAlso grdIntestatario.SelectedRows.Count > 0 Then
            CaricamentoMostra()
            ' The key initialisation runs before the three searches, which then run one after
            ' another. An exception in any step skips the steps after it and goes to the message
            ' box.
            Try
                ' Inizializza le chiavi identificative dell'utente selezionato
                IntestatarioInizializzaChiavi()

                ' Ricerca delle note dell'utente
                IntestatarioNoteRicerca()
                ' Ricerca dei fabbricati dell'utente
                IntestatarioFabbricatiRicerca()
                ' Ricerca dei terreni dell'utente
                IntestatarioTerreniRicerca()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            CaricamentoNascondi()
        End If
    End Sub

    Private Sub grdIntestatario_KeyDown(sender As Object, e As KeyEventArgs) Handles grdIntestatario.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Enter reuses the double-click logic with a made-up DataGridViewCellEventArgs(0, 0).
            ' That handler works on SelectedRows, so these argument values do not pick the row.
            grdIntestatario_CellDoubleClick(sender, New DataGridViewCellEventArgs(0, 0))
            ' SuppressKeyPress also marks the key as handled, so the grid does not process Enter
            ' itself (by default it moves to the next row) after the search has run.
            e.SuppressKeyPress = True
        End If
    End Sub

#End Region

#Region "Fabbricati: note e intestatari"
    Private Sub grdFabbricati_KeyDown(sender As Object, e As KeyEventArgs) Handles grdFabbricati.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Same Enter-as-double-click pattern as the owners grid, acting on the selected
            ' building row.
            grdFabbricati_CellDoubleClick(sender, New DataGridViewCellEventArgs(0, 0))
            e.SuppressKeyPress = True
        End If
    End Sub


    Private Sub grdFabbricati_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdFabbricati.CellDoubleClick
        If scattaEventi AndAlso grdFabbricati.SelectedRows.Count > 0 Then
            CaricamentoMostra()
            Try
                ' Notes for the selected building are searched before its owners. If the notes
                ' search throws, the owners search is skipped.
                FabbricatiNoteRicerca()
                ' Ora cerca gli intestatari
                FabbricatiIntestatariRicerca()

            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            CaricamentoNascondi()
        End If
    End Sub

#End Region


#Region "Terreni: note e intestatari"
    Private Sub grdTerreni_KeyDown(sender As Object, e As KeyEventArgs) Handles grdTerreni.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Row 0 in the synthetic arguments satisfies the RowIndex > -1 check in the land
            ' double-click handler.
            grdTerreni_CellDoubleClick(sender, New DataGridViewCellEventArgs(0, 0))
            e.SuppressKeyPress = True
        End If
    End Sub


#End Region

#Region "Notaio: note rogante e riepilogo"
    Private Sub grdNotaio_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdNotaio.CellDoubleClick
        If e.RowIndex > -1 AndAlso scattaEventi AndAlso grdNotaio.SelectedRows.Count > 0 Then
            CaricamentoMostra()
            Try
                ' Only one search runs for a notary row; the RowIndex check excludes header
                ' double-clicks just as in the notes grid.
                NotaioRicercaNote()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            CaricamentoNascondi()
        End If
    End Sub


    Private Sub grdNotaio_KeyDown(sender As Object, e As KeyEventArgs) Handles grdNotaio.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Routes Enter to the notary double-click handler, with the same key suppression as
            ' the other grids.
            grdNotaio_CellDoubleClick(sender, New DataGridViewCellEventArgs(0, 0))
            e.SuppressKeyPress = True
        End If
    End Sub

#End Region


#Region "Click dei pulsanti di revoca filtri intestatario, immobile e rogante"


    Private Sub grdNote_KeyDown(sender As Object, e As KeyEventArgs) Handles grdNote.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Enter Then
            ' Routes Enter to the notes double-click handler; the synthetic row 0 passes its
            ' RowIndex check.
            grdNote_CellDoubleClick(sender, New DataGridViewCellEventArgs(0, 0))
            e.SuppressKeyPress = True
        End If
    End Sub


#Region "Note multiple 2: visualizzazione immobile"
    Private Sub grdTerreni_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdTerreni.CellDoubleClick
        If e.RowIndex > -1 AndAlso scattaEventi AndAlso grdTerreni.SelectedRows.Count > 0 Then
            CaricamentoMostra()
            Try
                ' Notes for the selected land parcel are searched before its owners. An exception
                ' in the first search skips the second.
                TerrenoNoteRicerca()
                TerrenoIntestatarioRicerca()
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
            CaricamentoNascondi()
        End If


    End Sub
    Private Sub btnNoteSoggettoVisualizza_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNoteSoggettoVisualizza.Click
        If grdNoteSoggetti.SelectedRows.Count > 0 Then
            ' The detail form is chosen by the text of the Tipo cell. Any value other than
            ' "Persona fisica" or "Persona giuridica" matches no Case, and nothing opens.
            Select Case grdNoteSoggetti.SelectedRows(0).Cells("Tipo").Value.ToString()
                Case "Persona fisica"
                    Dim frm As New frmDettaglioPersonaFisica
                    frm.SoggettoID = grdNoteSoggetti.SelectedRows(0).Cells("soggetto_id").Value.ToString()
                    frm.IDImport = grdNoteSoggetti.SelectedRows(0).Cells("IDImport").Value.ToString()
                    ' Both detail forms receive soggetto_id and IDImport before their load method
                    ' is called, and the load runs before ShowDialog.
                    frm.CaricaPersonaFisica()
                    frm.ShowDialog()
                Case "Persona giuridica"
                    Dim frm As New frmDettaglioPersonaGiuridica
                    frm.SoggettoID = grdNoteSoggetti.SelectedRows(0).Cells("soggetto_id").Value.ToString()
                    frm.IDImport = grdNoteSoggetti.SelectedRows(0).Cells("IDImport").Value.ToString()
                    frm.CaricaPersonaGiuridica()
                    frm.ShowDialog()
            End Select
        End If
    End Sub
#End Region
#Region "Note multiple 2: visualizzazione immobile"
    Private Sub btnNoteImmobileVisualizza_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNoteImmobileVisualizza.Click
        If grdNoteImmobili.SelectedRows.Count > 0 Then
            ' Same dispatch, keyed on the Immobile cell being "Terreno" or "Fabbricato". IDImport
            ' plus ref_immobile are handed to the detail form before its load method runs.
            Select Case grdNoteImmobili.SelectedRows(0).Cells("Immobile").Value.ToString()
                Case "Terreno"
                    Dim frm As New frmDettaglioTerreno
                    frm.IDImport = grdNoteImmobili.SelectedRows(0).Cells("IDImport").Value.ToString()
                    frm.RefImmobile = grdNoteImmobili.SelectedRows(0).Cells("ref_immobile").Value.ToString()
                    frm.CaricaTerreno()
                    frm.ShowDialog()
                Case "Fabbricato"
                    Dim frm As New frmDettaglioFabbricato
                    frm.IDImport = grdNoteImmobili.SelectedRows(0).Cells("IDImport").Value.ToString()
                    frm.RefImmobile = grdNoteImmobili.SelectedRows(0).Cells("ref_immobile").Value.ToString()
                    frm.CaricaFabbricato()
                    frm.ShowDialog()
            End Select
        End If
    End Sub
#End Region
#Region "Stampa delle griglie"

#End Region
#End Region

#Region "stampe griglie"
    Private Sub btnStampaIntestatari_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStampaIntestatari.Click
        ' Each print button passes its grid, a fixed HTML file name and a title to
        ' Fn.EsportaGrigliaHtml. The returned value becomes frmStampaGriglie.NomeFile, and
        ' VisualizzaDocumento is called before the dialog is shown.
        Const stampa As String = "int.html"
        Dim frm As New frmStampaGriglie
        frm.NomeFile = Fn.EsportaGrigliaHtml(grdIntestatario, stampa, "Elenco intestatari")
        frm.VisualizzaDocumento()
        frm.ShowDialog()
    End Sub

    ' Richiesta di stampare la griglia dei fabbricati
    Private Sub btnStampaFabbricato_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStampaFabbricato.Click
        ' Each grid has its own fixed export name, so the buildings export never shares a name
        ' with the owners, land, notary or notes exports.
        Const stampa As String = "fab.html"
        Dim frm As New frmStampaGriglie
        frm.NomeFile = Fn.EsportaGrigliaHtml(grdFabbricati, stampa, "Elenco fabbricati")
        frm.VisualizzaDocumento()
        frm.ShowDialog()

    End Sub

    ' Richiesta di stampare la griglia dei terreni
    Private Sub btnStampaTerreno_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStampaTerreno.Click
        Const stampa As String = "ter.html"
        Dim frm As New frmStampaGriglie
        frm.NomeFile = Fn.EsportaGrigliaHtml(grdTerreni, stampa, "Elenco terreni")
        frm.VisualizzaDocumento()
        frm.ShowDialog()
    End Sub

    ' Richiesta di stampare la griglia dei notai
    Private Sub btnStampaRogante_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStampaRogante.Click
        ' The notary grid is exported under the title "Elenco roganti".
        Const stampa As String = "rog.html"
        Dim frm As New frmStampaGriglie
        frm.NomeFile = Fn.EsportaGrigliaHtml(grdNotaio, stampa, "Elenco roganti")
        frm.VisualizzaDocumento()
        frm.ShowDialog()
    End Sub

    Private Sub btnStampaNota_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnStampaNota.Click
        Const stampa As String = "not.html"
        Dim frm As New frmStampaGriglie
        frm.NomeFile = Fn.EsportaGrigliaHtml(grdNote, stampa, "Elenco note")
        frm.VisualizzaDocumento()
        frm.ShowDialog()
    End Sub

#End Region

    Private Sub btnSoggettoRiepilogoNote_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSoggettoRiepilogoNote.Click
        If grdIntestatario.SelectedRows.Count > 0 Then
            ' The selected owner's keys are initialised first, as in the double-click handler, and
            ' only then is the summary HTML requested.
            IntestatarioInizializzaChiavi()
            ' Richiama la funzione che crea l'HTML
            Dim frm As New frmStampaGriglie
            ' The arguments are Tipo, CodiceFiscale and a display name built as Cognome, a space,
            ' then Nome. For example, Cognome "X" and Nome "Y" give "X Y".
            frm.NomeFile = mngEsploraRicerca.StampaDettaglioNoteIntestatarioInizializzato(grdIntestatario.SelectedRows(0).Cells("Tipo").Value.ToString(), grdIntestatario.SelectedRows(0).Cells("CodiceFiscale").Value.ToString(), grdIntestatario.SelectedRows(0).Cells("Cognome").Value.ToString() & " " & grdIntestatario.SelectedRows(0).Cells("Nome").Value.ToString())
            frm.VisualizzaDocumento()
            frm.ShowDialog()
        Else
            ' Unlike the other detail buttons, an empty selection here is reported with a message
            ' instead of being silently ignored.
            MessageBox.Show("Selezionare un soggetto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#Region "Effettua il caricamento dell'intestaratio"
    Private Sub btnSvuotaFiltriIntestatario_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSvuotaFiltriIntestatario.Click
        ' The button only delegates. SvuotaFiltriIntestatario is Public, so the same reset can
        ' also be triggered without the button.
        SvuotaFiltriIntestatario()
    End Sub

    ' Svuota i controlli che contengono i filtri
    Public Sub SvuotaFiltriIntestatario()
        ' All seven owner filter inputs are emptied; the birth date and municipality fields are
        ' reset by assigning an empty Text.
        txtIntestatarioFiltroCodiceFiscale.Clear()
        txtIntestatarioFiltroCognome.Clear()
        txtIntestatarioFiltroNome.Clear()
        txtIntestatarioFiltroDataNascita.Text = ""
        txtIntestatarioFiltroComune.Text = ""
        txtIntestatarioAnnoFlusso.Clear()
        txtIntestatarioCodiceFlusso.Clear()
    End Sub
#End Region

#Region "Effettua il caricamento dei fabbricati"
    Private Sub btnSvuotaFiltriFabbricato_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSvuotaFiltriFabbricato.Click
        SvuotaFiltriFabbricato()
    End Sub

    Public Sub SvuotaFiltriFabbricato()
        txtFabbricatoFiltroSezione.Text = ""
        txtFabbricatoFiltroFoglio.Clear()
        txtFabbricatoFiltroNumero.Clear()
        txtFabbricatoFiltroSubalterno.Clear()
        ' SelectedIndex = 0 puts the category combo back on its first entry, so the combo must
        ' hold at least one item or this assignment throws.
        cmbFabbricatoFiltroCategoria.SelectedIndex = 0
        txtFabbricatoFiltroIndirizzo.Clear()
        txtFabbricatoAnnoFlusso.Clear()
        txtFabbricatoCodiceFlusso.Clear()
        Fn.ComboSelezionaTesto(cmbFiltroFabbricatoPeriodoFlusso, "") ' Non considera l'anno
        ' Unchecking the box means the next building search no longer filters on multiple notes.
        chkFabbricatiNoteMultiple.Checked = False ' Non prende in considerazione la presenza di note multiple
    End Sub
#End Region
#Region "Ricerca dei terreni"
    Private Sub btnSvuotaFiltriTerreno_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSvuotaFiltriTerreno.Click
        SvuotaFiltriTerreno()
    End Sub

    Public Sub SvuotaFiltriTerreno()
        txtTerrenoFiltroSezione.Text = ""
        txtTerrenoFiltroFoglio.Clear()
        txtTerrenoFiltroNumero.Clear()
        txtTerrenoFiltroSubalterno.Clear()
        ' The quality and type combos both go back to index 0, so each must hold at least one
        ' item.
        cmbTerrenoFiltroQualita.SelectedIndex = 0
        cmbTerrenoFiltroTipologia.SelectedIndex = 0
        txtTerrenoAnnoFlusso.Clear()
        txtTerrenoCodiceFlusso.Clear()
        Fn.ComboSelezionaTesto(cmbFiltroTerrenoPeriodoFlusso, "") ' Non considera l'anno
        chkTerrenoFiltroNoteMultiple.Checked = False ' Non prende in considerazione la presenza di note multiple
    End Sub
#End Region
#Region "Effettua il caricamento del rogante, note e riepilogo"
    Private Sub btnSvuotaFiltriRogante_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSvuotaFiltriRogante.Click
        SvuotaFiltriRogante()
    End Sub


    Public Sub SvuotaFiltriRogante()
        ' Clears the five notary filter inputs; there are no combos to reset for this grid.
        txtRoganteCodiceFlusso.Clear()
        txtRoganteAnnoFlusso.Clear()
        txtNotaioFiltroCodiceFiscale.Clear()
        txtNotaioFiltroSede.Clear()
        txtNotaioFiltroDenominazione.Clear()
    End Sub
#End Region

    Private Sub btnSvuotaFiltriNota_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSvuotaFiltriNota.Click
        SvuotaFiltroNota()
    End Sub

    Public Sub SvuotaFiltroNota()
        txtNotaNumero.Clear()
        txtNotaNomeRogante.Clear()
        ' The outcome combo goes back to index 0, which requires at least one item; the deed date
        ' field is reset through Text.
        cmbNotaEsito.SelectedIndex = 0
        txtNotaDataAtto.Text = ""
        txtNotaAnnoFlusso.Clear()
        txtNotaCodiceFlusso.Clear()
    End Sub

#Region "Azioni associate al menu contestuale"


#Region "Menu contestuale associato al doppio click nella griglia degli intestatari"

#End Region
#End Region

#Region "Menu contestuale associato al doppio click nella griglia dei fabbricati"

#End Region

#Region "Menu contestuale associato al doppio click nella griglia dei terreni"

#End Region


#Region "Menu contestuale associato al doppio click nella griglia delle note"
    Private Sub ctxMenuIntestatari_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ctxMenuIntestatari.Opening
        ' MousePosition is in screen coordinates. PointToClient converts it to the grid's own
        ' coordinates so that HitTest can find the cell under the pointer when the menu opens.
        Dim puntoClick As Point = grdIntestatario.PointToClient(MousePosition)
        Dim infoPerClick As DataGridView.HitTestInfo = grdIntestatario.HitTest(puntoClick.X, puntoClick.Y)
        ' A hit outside a data cell (column header, row header or empty area) gives -1 for one of
        ' the indexes and cancels the menu. This means ItemClicked runs only after a row has been
        ' stored in Tag.
        If infoPerClick.ColumnIndex = -1 Or infoPerClick.RowIndex = -1 Then
            e.Cancel = True
            Return
        End If

        ' The row is kept in the menu's Tag because a right-click does not move the grid
        ' selection. ItemClicked reads the cells from this stored row, and because Tag is Object,
        ' those Cells calls are late-bound.
        ctxMenuIntestatari.Tag = grdIntestatario.Rows(infoPerClick.RowIndex)
    End Sub

    Private Sub ctxMenuIntestatari_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ctxMenuIntestatari.ItemClicked

        Try
            Dim azione As LicenseManager.ProductLink.Azione
            azione = New LicenseManager.ProductLink.Azione()
            ' Items are matched by control Name. The cross search sends one parameter, the fiscal
            ' code of the stored row.
            Select Case e.ClickedItem.Name
                Case btnIntestatariGALLAREXRicercaIncrociata.Name
                    azione.Comando = "RicercaIncrociata_CF"
                    azione.Parametri.Add(ctxMenuIntestatari.Tag.Cells("CodiceFiscale").Value.ToString())
                Case btnIntestatatariGALLAREXCruscottoAccertamenti.Name
                    azione.Comando = "Accertamento"
                    ' The parameters are positional: "3", fiscal code, an empty VAT number,
                    ' surname and name, then nine empty strings, 14 in all. The property variants
                    ' below also send 14, and fill slots 6 to 14 with property data.
                    azione.Parametri.Add("3") 'SoggettoAnagrafica
                    azione.Parametri.Add(ctxMenuIntestatari.Tag.Cells("CodiceFiscale").Value.ToString())
                    azione.Parametri.Add("") ' Partita iva
                    azione.Parametri.Add(ctxMenuIntestatari.Tag.Cells("Cognome").Value.ToString())
                    azione.Parametri.Add(ctxMenuIntestatari.Tag.Cells("Nome").Value.ToString())
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
            End Select

            ' The action is sent with the current Sicurezza username and password. A click that
            ' matches no Case still reaches this call, with the Azione as it was constructed.
            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.Ged2W, azione, Sicurezza.Username(), Sicurezza.Password())

        Catch ex As Exception
            ' On failure the menu is hidden before the message box appears, so it does not stay
            ' open behind it.
            ctxMenuIntestatari.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
#End Region

#Region "Logica del doppio click nella griglia degli immobili associati al soggetto"
    Private Sub ctxMenuFabbricatiSoggetti_Opening(sender As Object, e As CancelEventArgs) Handles ctxMenuFabbricatiSoggetti.Opening
        Dim puntoClick As Point = grdFabbricatoIntestatari.PointToClient(MousePosition)
        Dim infoPerClick As DataGridView.HitTestInfo = grdFabbricatoIntestatari.HitTest(puntoClick.X, puntoClick.Y)
        If infoPerClick.ColumnIndex = -1 Or infoPerClick.RowIndex = -1 Then
            e.Cancel = True
            Return
        End If

        ' Stores the right-clicked row of the building owners grid for
        ' ctxMenuFabbricatiSoggetti_ItemClicked.
        ctxMenuFabbricatiSoggetti.Tag = grdFabbricatoIntestatari.Rows(infoPerClick.RowIndex)
    End Sub

    Private Sub ctxMenuFabbricatiSoggetti_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ctxMenuFabbricatiSoggetti.ItemClicked

        Try
            Dim azione As LicenseManager.ProductLink.Azione
            azione = New LicenseManager.ProductLink.Azione()
            Select Case e.ClickedItem.Name
                Case btnFabbricatiSoggettiGALLAREXRicercaIncrociata.Name
                    azione.Comando = "RicercaIncrociata_CF"
                    azione.Parametri.Add(ctxMenuFabbricatiSoggetti.Tag.Cells("CodiceFiscale").Value.ToString())
                Case btnFabbricatiSoggettiGALLAREXCruscottoAccertamento.Name
                    azione.Comando = "Accertamento"
                    azione.Parametri.Add("3") 'SoggettoAnagrafica
                    azione.Parametri.Add(ctxMenuFabbricatiSoggetti.Tag.Cells("CodiceFiscale").Value.ToString())
                    azione.Parametri.Add("") ' Partita iva
                    azione.Parametri.Add(ctxMenuFabbricatiSoggetti.Tag.Cells("Cognome").Value.ToString())
                    azione.Parametri.Add(ctxMenuFabbricatiSoggetti.Tag.Cells("Nome").Value.ToString())
                    ' Person data come from the right-clicked owner row in Tag, but property data
                    ' come from the first selected row of grdFabbricati. With no building
                    ' selected, SelectedRows(0) throws and the Catch shows the message.
                    azione.Parametri.Add(grdFabbricati.SelectedRows(0).Cells("sezioneUrbana").Value.ToString()) ' sezione urbana
                    azione.Parametri.Add(grdFabbricati.SelectedRows(0).Cells("Foglio").Value.ToString()) ' foglio
                    azione.Parametri.Add(grdFabbricati.SelectedRows(0).Cells("Numero").Value.ToString()) ' numero
                    ' Buildings send an empty denominator in slot 9 and an empty street number in
                    ' slot 12, keeping the positions aligned with the land variant.
                    azione.Parametri.Add("") ' denominatore
                    azione.Parametri.Add(grdFabbricati.SelectedRows(0).Cells("Subalterno").Value.ToString()) ' Subalterno
                    azione.Parametri.Add(grdFabbricati.SelectedRows(0).Cells("Indirizzo").Value.ToString()) ' Indirizzo immobile
                    azione.Parametri.Add("") ' Civico immobile
                    azione.Parametri.Add(grdFabbricati.SelectedRows(0).Cells("Categoria").Value.ToString()) ' Categoria immobile
                    ' Category and rent fill slots 13 and 14, completing the 14 parameters.
                    azione.Parametri.Add(grdFabbricati.SelectedRows(0).Cells("RenditaEuro").Value.ToString()) ' Rendita
            End Select

            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.Ged2W, azione, Sicurezza.Username(), Sicurezza.Password())

        Catch ex As Exception
            ctxMenuFabbricatiSoggetti.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
#End Region

#Region "Logica del doppio click nella griglia degli immobili associati al soggetto"
    Private Sub ctxMenuTerreniSoggetti_Opening(sender As Object, e As CancelEventArgs) Handles ctxMenuTerreniSoggetti.Opening
        Dim puntoClick As Point = grdTerrenoIntestatari.PointToClient(MousePosition)
        Dim infoPerClick As DataGridView.HitTestInfo = grdTerrenoIntestatari.HitTest(puntoClick.X, puntoClick.Y)
        If infoPerClick.ColumnIndex = -1 Or infoPerClick.RowIndex = -1 Then
            e.Cancel = True
            Return
        End If

        ' Stores the right-clicked row of the land owners grid for
        ' ctxMenuTerreniSoggetti_ItemClicked.
        ctxMenuTerreniSoggetti.Tag = grdTerrenoIntestatari.Rows(infoPerClick.RowIndex)
    End Sub

    Private Sub ctxMenuTerreniSoggetti_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ctxMenuTerreniSoggetti.ItemClicked

        Try
            Dim azione As LicenseManager.ProductLink.Azione
            azione = New LicenseManager.ProductLink.Azione()
            Select Case e.ClickedItem.Name
                Case btnTerreniSoggettiGALLAREXRicercaIncrociata.Name
                    azione.Comando = "RicercaIncrociata_CF"
                    azione.Parametri.Add(ctxMenuTerreniSoggetti.Tag.Cells("CodiceFiscale").Value.ToString())
                Case btnTerreniSoggettiGALLAREXCruscottoAccertamento.Name
                    azione.Comando = "Accertamento"
                    azione.Parametri.Add("3") 'SoggettoAnagrafica
                    azione.Parametri.Add(ctxMenuTerreniSoggetti.Tag.Cells("CodiceFiscale").Value.ToString())
                    azione.Parametri.Add("") ' Partita iva
                    azione.Parametri.Add(ctxMenuTerreniSoggetti.Tag.Cells("Cognome").Value.ToString())
                    azione.Parametri.Add(ctxMenuTerreniSoggetti.Tag.Cells("Nome").Value.ToString())
                    ' Slots 6 to 10 take sezioneCensuaria, Foglio, Numero, denominatore and
                    ' subalterno from the first selected row of grdTerreni. With no land row
                    ' selected this throws and is reported by the Catch.
                    azione.Parametri.Add(grdTerreni.SelectedRows(0).Cells("sezioneCensuaria").Value.ToString()) ' sezione 
                    azione.Parametri.Add(grdTerreni.SelectedRows(0).Cells("Foglio").Value.ToString()) ' foglio
                    azione.Parametri.Add(grdTerreni.SelectedRows(0).Cells("Numero").Value.ToString()) ' numero 
                    azione.Parametri.Add(grdTerreni.SelectedRows(0).Cells("denominatore").Value.ToString()) ' denominatore
                    azione.Parametri.Add(grdTerreni.SelectedRows(0).Cells("subalterno").Value.ToString()) ' subalterno
                    ' Land has no address, street number, category or rent here, so slots 11 to 14
                    ' are empty strings, which brings the count to 14.
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
                    azione.Parametri.Add("")
            End Select

            ' The same send and error handling as the other two menus, using the Sicurezza
            ' credentials.
            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.Ged2W, azione, Sicurezza.Username(), Sicurezza.Password())

        Catch ex As Exception
            ctxMenuTerreniSoggetti.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
#End Region

#Region "Logica del doppio click nella griglia degli immobili associati alla nota"
    ''' <summary>
    ''' Applies the same hit test to grdNoteSoggetti: the menu is cancelled when the pointer is not
    ''' on a data cell, and otherwise the row is kept in the menu's Tag.
    ''' </summary>
    Private Sub ctxMenuNotaSoggetti_Opening(sender As Object, e As CancelEventArgs) Handles ctxMenuNotaSoggetti.Opening
        Dim puntoClick As Point = grdNoteSoggetti.PointToClient(MousePosition)
        Dim infoPerClick As DataGridView.HitTestInfo = grdNoteSoggetti.HitTest(puntoClick.X, puntoClick.Y)
        If infoPerClick.ColumnIndex = -1 Or infoPerClick.RowIndex = -1 Then
            e.Cancel = True
            Return
        End If

        ctxMenuNotaSoggetti.Tag = grdNoteSoggetti.Rows(infoPerClick.RowIndex)
    End Sub

#End Region

End Class
