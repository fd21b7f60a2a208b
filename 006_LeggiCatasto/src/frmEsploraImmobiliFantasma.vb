' Lets the user filter and browse records from ImmobiliFantasma in a grid, and act on a chosen
' row. The search button checks the filters, shows a loading panel, fills the grid through
' ImmobiliFantasma.Ricerca, then renames, sizes and hides columns. Hidden columns such as
' fIDImport and Comune stay in the grid because the file-opening button reads them from the
' selected row. The grid's context menu keeps the right-clicked row in its Tag and builds a
' ProductLink.Azione from that row's cells, sent with the current Sicurezza credentials.
Imports LicenseManager

Public Class frmEsploraImmobiliFantasma


#Region " Filtri "

    Public Sub SvuotaFiltri()
        txtFiltroFoglio.Clear()
        txtFiltroDenominazione.Clear()
        txtFiltroNumero.Clear()
        txtFiltroSezione.Clear()
        txtFiltroSubalterno.Clear()
        txtFiltroProtocolloAvviso.Clear()
        txtFiltroDataNascita.Clear()
        txtFiltroComuneNascita.Clear()
    End Sub

    Private Sub btnSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click
        SvuotaFiltri()
    End Sub

    Public Function ControllaFiltri() As Boolean

        ' The date filter fails only when MaskDataRimuovi leaves some text and IsDate rejects the
        ' trimmed entry, so an empty filter passes. Both sides of And are always evaluated.
        If MaskDataRimuovi(txtFiltroDataNascita.Text.Trim) <> "" And isDate(txtFiltroDataNascita.Text.Trim) = False Then
            MessageBox.Show("Filtro data nascita non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtFiltroDataNascita.Focus()
            Return False
        End If

        Return True

    End Function

    Public Sub Cerca()

        ' The first string lists the columns to load and the second gives their sort order. Every
        ' name used in SettaGrigliaIncroci and in the row handlers must appear in this list,
        ' because Columns("name") is looked up by name.
        GrigliaRiempi(grdImmobiliFantasma, ImmobiliFantasma.Ricerca("IDDati,fIDImport,Comune,Sezione,Foglio,Numero,Subalterno,Denominazione,ComuneNascitaSede,DataNascita,ProtocolloAvviso ", "Sezione,Foglio,Numero,Subalterno,Denominazione", txtFiltroSezione.Text, txtFiltroFoglio.Text, txtFiltroNumero.Text, txtFiltroSubalterno.Text, txtFiltroDenominazione.Text, txtFiltroProtocolloAvviso.Text, txtFiltroDataNascita.Text, txtFiltroComuneNascita.Text))
        lblNumeroIncroci.Text = grdImmobiliFantasma.Rows.Count.ToString & " elementi visualizzati"

    End Sub

    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click
        If ControllaFiltri() = False Then Exit Sub
        ' Columns exist only after Cerca binds the data, so SettaGrigliaIncroci must run after it.
        CaricamentoMostra()
        Cerca()
        SettaGrigliaIncroci()
        CaricamentoNascondi()
    End Sub

    Public Sub SettaGrigliaIncroci()

        With grdImmobiliFantasma
            ' These columns are hidden rather than left out, so their cell values remain readable
            ' from each row.
            .Columns("IDDati").Visible = False
            .Columns("fIDImport").Visible = False

            .Columns("Comune").Visible = False

            .Columns("Sezione").HeaderText = "Sez"
            .Columns("Sezione").Width = 32
            .Columns("Foglio").HeaderText = "Fog."
            .Columns("Foglio").Width = 32
            .Columns("Numero").HeaderText = "Num."
            .Columns("Numero").Width = 32
            .Columns("Subalterno").HeaderText = "Sub."
            .Columns("Subalterno").Width = 32

            .Columns("Denominazione").HeaderText = "Cognome - Nome / Denominazione"
            .Columns("Denominazione").Width = 310

            .Columns("ComuneNascitaSede").HeaderText = "Comune Nascita / Sede"
            .Columns("ComuneNascitaSede").Width = 200


            .Columns("DataNascita").HeaderText = "Data nascita"
            .Columns("DataNascita").Width = 130

            .Columns("ProtocolloAvviso").HeaderText = "Protocollo Avviso"
            .Columns("ProtocolloAvviso").Width = 150

        End With

    End Sub

    Public Sub CaricamentoMostra()
        pnlCaricamento.Visible = True
        ' Refresh and Update repaint the panel at once, so it shows before the search occupies the
        ' UI thread.
        pnlCaricamento.Refresh()
        pnlCaricamento.Update()
    End Sub

    Public Sub CaricamentoNascondi()
        pnlCaricamento.Visible = False

    End Sub

    Private Sub btnApriFileAvviso_Click(sender As Object, e As EventArgs) Handles btnApriFileAvviso.Click
        If grdImmobiliFantasma.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una riga per cui visualizzare il file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            ' Only the first selected row is used. Its fIDImport, ProtocolloAvviso and Comune
            ' values are passed as strings, and any exception is shown to the user.
            ImmobiliFantasma.ApriFileAvviso(grdImmobiliFantasma.SelectedRows(0).Cells("fIDImport").Value.ToString(), grdImmobiliFantasma.SelectedRows(0).Cells("ProtocolloAvviso").Value.ToString(), grdImmobiliFantasma.SelectedRows(0).Cells("Comune").Value.ToString())
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region " Menu contestuale "

    Private Sub ctxMenuSoggetti_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ctxMenuSoggetti.Opening
        Dim mp As Point = grdImmobiliFantasma.PointToClient(MousePosition)
        ' A click on a header or on empty grid area gives -1 for the row or the column, and the
        ' menu is then cancelled.
        Dim hti As DataGridView.HitTestInfo = grdImmobiliFantasma.HitTest(mp.X, mp.Y)
        If hti.ColumnIndex = -1 Or hti.RowIndex = -1 Then
            e.Cancel = True
        Else
            ' The row is stored in the menu's Tag so ItemClicked can read its cells after the menu
            ' closes.
            ctxMenuSoggetti.Tag = grdImmobiliFantasma.Rows(hti.RowIndex)
        End If
    End Sub

    Private Sub ctxMenuSoggetti_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles ctxMenuSoggetti.ItemClicked
        Try

            Dim azioneGE As New ProductLink.Azione
            Select Case e.ClickedItem.Name
                Case "btnGALLAREXSoggetti"
                    azioneGE.Comando = "RicercaIncrociata_DENOMINAZIONE"
                    ' Tag is accessed late-bound and holds the DataGridViewRow stored by the
                    ' Opening handler.
                    azioneGE.Parametri.Add(ctxMenuSoggetti.Tag.Cells("Denominazione").Value.ToString)
                Case "btnGALLAREXIdentificativo"
                    azioneGE.Comando = "RicercaIncrociata_IDENTIFICATIVO"
                    ' The parameters go in this order: Sezione, Foglio, Numero, an empty string,
                    ' then Subalterno.
                    azioneGE.Parametri.Add(ctxMenuSoggetti.Tag.Cells("Sezione").Value.ToString)
                    azioneGE.Parametri.Add(ctxMenuSoggetti.Tag.Cells("Foglio").Value.ToString)
                    azioneGE.Parametri.Add(ctxMenuSoggetti.Tag.Cells("Numero").Value.ToString)
                    azioneGE.Parametri.Add("")
                    azioneGE.Parametri.Add(ctxMenuSoggetti.Tag.Cells("Subalterno").Value.ToString)
            End Select

            ProductLink.SendAction(ProductInfo.ProductType.GALLAREX, azioneGE, Sicurezza.Username, Sicurezza.Password)

        Catch ex As Exception
            ' The menu is hidden before the message box appears, so the box is not left behind an
            ' open menu.
            ctxMenuSoggetti.Hide()
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

#End Region

End Class
