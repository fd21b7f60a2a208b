''' <summary>
''' Shows one deed note in a detail form, with its header fields, its owners and its properties. A
''' caller sets IDImport and NumeroNota and then calls CaricaAtto; the Load handler does nothing, so
''' nothing is loaded automatically. Each load or print makes a new Esplora instance and drops it
''' afterwards. The two grids keep hidden key columns, which the buttons read to open the person or
''' property detail forms. The owners grid's context menu stores the clicked row in its Tag so that
''' the item handler can send that owner's data to another application through SendAction.
''' </summary>
Public Class frmAtto
    Dim mgrAtto As Esplora
    Private mIDImport As String
    Private mNumeroNota As String
    Public Property IDImport() As String
        Get
            Return mIDImport
        End Get
        Set(ByVal value As String)
            mIDImport = value
        End Set
    End Property
    Public Property NumeroNota() As String
        Get
            Return mNumeroNota
        End Get
        Set(ByVal value As String)
            mNumeroNota = value
        End Set
    End Property
    ''' <summary>
    ''' Both keys must already be set, because every Esplora call here uses them. If NotaOttieni
    ''' returns Nothing, the user gets a warning and no field or grid is filled.
    ''' </summary>
    Public Sub CaricaAtto()
        Dim dtbDatiNota As DataRow
        Dim dtbSoggettiDellaNota As New DataTable
        ' The same variable, which starts as Nothing, is handed first to the owners query and then
        ' to the properties query, so those two calls must stay in this order.
        Dim elencoImmobili As List(Of ImmobiliSoggettiTitolari) = Nothing

        mgrAtto = New Esplora
        dtbDatiNota = mgrAtto.NotaOttieni(IDImport, NumeroNota)
        If Not (dtbDatiNota Is Nothing) Then
            'Dati della nota
            txtTipoNota.Text = dtbDatiNota("TipoNota").ToString
            txtNumero.Text = dtbDatiNota("NumeroNota").ToString
            txtProgressivo.Text = dtbDatiNota("ProgressivoNota").ToString
            txtAnno.Text = dtbDatiNota("Anno").ToString
            txtDataValidita.Text = dtbDatiNota("DataValiditaAtto").ToString
            txtDataPresentazione.Text = dtbDatiNota("DataPresentazioneAtto").ToString
            txtEsitoNota.Text = dtbDatiNota("DescrizioneEsitoNota").ToString
            txtDataRegistrazione.Text = dtbDatiNota("DataRegistrazioneInAtti").ToString
            txtNumeroRep.Text = dtbDatiNota("NumeroRepertorio").ToString
            ' A null field also turns into empty text, so a missing value shows "Registrazione
            ' contestuale". Any non-empty value, such as "1", shows "Registrazione differita".
            txtTipoRegistrazione.Text = IIf(dtbDatiNota("registrazionedifferita").ToString = "", "Registrazione contestuale", "Registrazione differita")
            txtDataRegDifferita.Text = dtbDatiNota("dataIndifferita").ToString
            txtCodiceFiscale.Text = dtbDatiNota("CodiceFiscale").ToString
            txtDenominazione.Text = dtbDatiNota("CognomeNome").ToString
            txtSedeRogante.Text = dtbDatiNota("comune").ToString
            'Dati dei soggetti della nota
            dtbSoggettiDellaNota = mgrAtto.NotaOttieniIntestatari(IDImport, NumeroNota, elencoImmobili)
            Fn.GrigliaRiempi(Me.grdListaSoggetti, dtbSoggettiDellaNota)
            ' The column setup looks up columns by name, so it must run after the grid has been
            ' filled. If a named column is missing, the property access fails.
            SettaGrigliaSoggetti()
            ' The count is read from the filled grid: three rows give "3 soggetti visualizzati".
            lblSoggettiNumero.Text = Me.grdListaSoggetti.Rows.Count.ToString + " soggetti visualizzati"
            'Dati degli immobili della nota
            Fn.GrigliaRiempi(Me.grdListaImmobile, mgrAtto.NotaOttieniImmobili(IDImport, NumeroNota, elencoImmobili))
            SettaGrigliaImmobili()
            lblImmobiliNumero.Text = Me.grdListaImmobile.Rows.Count.ToString + " immobili visualizzati"
        Else
            MessageBox.Show("Impossibile caricare la nota: nota non trovata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
        ' The instance is released after every load, and btnStampa_Click makes its own.
        mgrAtto = Nothing
    End Sub
    ''' <summary>
    ''' The ID columns are only hidden, not removed, because btnSoggettoVisualizza_Click reads
    ''' soggetto_id and IDImport from the selected row.
    ''' </summary>
    Public Sub SettaGrigliaSoggetti()
        grdListaSoggetti.Columns("IDImport").Visible = False
        grdListaSoggetti.Columns("soggetto_id").Visible = False
        grdListaSoggetti.Columns("CodiceFiscale").HeaderText = "Codice Fiscale"
        grdListaSoggetti.Columns("CodiceFiscale").Width = 120
        grdListaSoggetti.Columns("Possesso").HeaderText = "Quota"
        grdListaSoggetti.Columns("Possesso").Width = 60
        grdListaSoggetti.Columns("Denominazione").Width = 142
        grdListaSoggetti.Columns("Lotto").Width = 40
    End Sub
    ''' <summary>
    ''' IDImport and ref_immobile stay in the grid while hidden, because btnImmobileVisualizza_Click
    ''' passes them to the detail forms.
    ''' </summary>
    Public Sub SettaGrigliaImmobili()
        grdListaImmobile.Columns("IDImport").Visible = False
        grdListaImmobile.Columns("ref_immobile").Visible = False
        grdListaImmobile.Columns("CodiceEsito").Visible = False
        grdListaImmobile.Columns("sezioneCensuaria").HeaderText = "Sezione"
        grdListaImmobile.Columns("subalterno").HeaderText = "Subalterno"
        grdListaImmobile.Columns("Immobile").Width = 75
        grdListaImmobile.Columns("Categoria").Width = 60
        grdListaImmobile.Columns("sezioneCensuaria").Width = 60
        grdListaImmobile.Columns("Foglio").Width = 60
        grdListaImmobile.Columns("Numero").Width = 60
        grdListaImmobile.Columns("subalterno").Width = 60
        grdListaImmobile.Columns("Esito").Width = 120
        grdListaImmobile.Columns("Descrizione").Width = 230
        grdListaImmobile.Columns("Lotto").Width = 40
    End Sub
    Private Sub frmAtto_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' Only the first selected row is used. Its Tipo text picks the detail form, and any value
    ''' other than the two listed does nothing.
    ''' </summary>
    Private Sub btnSoggettoVisualizza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSoggettoVisualizza.Click
        If grdListaSoggetti.SelectedRows.Count > 0 Then
            Select Case grdListaSoggetti.SelectedRows(0).Cells("Tipo").Value.ToString
                Case "Persona fisica"
                    Dim FormPersonaFisica As New frmDettaglioPersonaFisica

                    FormPersonaFisica.SoggettoID = grdListaSoggetti.SelectedRows(0).Cells("soggetto_id").Value.ToString
                    FormPersonaFisica.IDImport = grdListaSoggetti.SelectedRows(0).Cells("IDImport").Value.ToString

                    ' The keys must be assigned before the load call, and the dialog opens after
                    ' loading, so it already shows the data.
                    FormPersonaFisica.CaricaPersonaFisica()
                    FormPersonaFisica.ShowDialog()
                Case "Persona giuridica"
                    Dim FormPersonaGiuridica As New frmDettaglioPersonaGiuridica

                    FormPersonaGiuridica.SoggettoID = grdListaSoggetti.SelectedRows(0).Cells("soggetto_id").Value.ToString
                    FormPersonaGiuridica.IDImport = grdListaSoggetti.SelectedRows(0).Cells("IDImport").Value.ToString

                    FormPersonaGiuridica.CaricaPersonaGiuridica()
                    FormPersonaGiuridica.ShowDialog()
            End Select
        End If
    End Sub
    Private Sub btnImmobileVisualizza_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImmobileVisualizza.Click
        If grdListaImmobile.SelectedRows.Count > 0 Then
            ' The Immobile column text picks the form. Values other than "Terreno" and
            ' "Fabbricato" are ignored.
            Select Case grdListaImmobile.SelectedRows(0).Cells("Immobile").Value.ToString
                Case "Terreno"
                    Dim FormTerreno As New frmDettaglioTerreno

                    FormTerreno.IDImport = grdListaImmobile.SelectedRows(0).Cells("IDImport").Value.ToString
                    FormTerreno.RefImmobile = grdListaImmobile.SelectedRows(0).Cells("ref_immobile").Value.ToString

                    FormTerreno.CaricaTerreno()
                    FormTerreno.ShowDialog()
                Case "Fabbricato"
                    Dim FormFabbricato As New frmDettaglioFabbricato

                    FormFabbricato.IDImport = grdListaImmobile.SelectedRows(0).Cells("IDImport").Value.ToString
                    FormFabbricato.RefImmobile = grdListaImmobile.SelectedRows(0).Cells("ref_immobile").Value.ToString

                    FormFabbricato.CaricaFabbricato()
                    FormFabbricato.ShowDialog()
            End Select
        End If
    End Sub
    Private Sub btnStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa.Click
        Dim FormStampaGriglie As New frmStampaGriglie

        mgrAtto = New Esplora
        ' StampaNota returns a file name, which has to be set before VisualizzaDocumento is
        ' called.
        FormStampaGriglie.NomeFile = mgrAtto.StampaNota(Me.IDImport, Me.NumeroNota)
        FormStampaGriglie.VisualizzaDocumento()
        FormStampaGriglie.ShowDialog()

        mgrAtto = Nothing
    End Sub
    Private Sub ctxMenuIntestatari_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxMenuIntestatari.Opening
        ' The mouse position is turned into grid client coordinates so the hit test finds the row
        ' under the cursor.
        Dim PuntoInGriglia As Point = grdListaSoggetti.PointToClient(Control.MousePosition)
        Dim HitTestInfoGrid As DataGridView.HitTestInfo = grdListaSoggetti.HitTest(PuntoInGriglia.X, PuntoInGriglia.Y)
        ' HitTest gives -1 for the row or column when the cursor is outside the cells, for example
        ' on a header, so the menu is cancelled there.
        If HitTestInfoGrid.ColumnIndex = -1 Or HitTestInfoGrid.RowIndex = -1 Then
            e.Cancel = True
            Return
        End If
        ' The whole row is kept in Tag. ItemClicked reads its cells late-bound through Tag,
        ' because Tag is typed as Object.
        ctxMenuIntestatari.Tag = Me.grdListaSoggetti.Rows(HitTestInfoGrid.RowIndex)
    End Sub
    Private Sub ctxMenuIntestatari_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ctxMenuIntestatari.ItemClicked
        Try
            ' The clicked item's name chooses the command and its positional parameter list. Any
            ' exception, including a failed send, is caught below.
            Dim Azione As New LicenseManager.ProductLink.Azione
            Select Case e.ClickedItem.Name
                Case Me.tsitmIntestatariApriRicercaIncrociataGepra.Name
                    Azione.Comando = "RicercaIncrociata_CF"
                    Azione.Parametri.Add(ctxMenuIntestatari.Tag.Cells("CodiceFiscale").Value.ToString)
                Case Me.btnNotaSoggettiGALLAREXCruscottoAccertamento.Name
                    Azione.Comando = "Accertamento"
                    ' Parameters are positional: the literal "3", the tax code, the name, and then
                    ' eleven empty strings, fourteen values in all.
                    Azione.Parametri.Add("3")
                    Azione.Parametri.Add(ctxMenuIntestatari.Tag.Cells("CodiceFiscale").Value.ToString)
                    Azione.Parametri.Add(ctxMenuIntestatari.Tag.Cells("Denominazione").Value.ToString)
                    Azione.Parametri.Add("")
                    Azione.Parametri.Add("")
                    Azione.Parametri.Add("")
                    Azione.Parametri.Add("")
                    Azione.Parametri.Add("")
                    Azione.Parametri.Add("")
                    Azione.Parametri.Add("")
                    Azione.Parametri.Add("")
                    Azione.Parametri.Add("")
                    Azione.Parametri.Add("")
                    Azione.Parametri.Add("")
            End Select
            ' The action is sent with the username and password taken from Sicurezza.
            LicenseManager.ProductLink.SendAction(LicenseManager.ProductInfo.ProductType.GallarexAccertamento2, Azione, Sicurezza.Username, Sicurezza.Password)
        Catch ex As Exception
            ' The menu is hidden before the message box appears, so the error does not show up
            ' behind a menu that is still open.
            Me.ctxMenuIntestatari.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
End Class
