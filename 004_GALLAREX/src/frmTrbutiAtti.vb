' Provides one form for maintaining tributes and, on a second tab, the acts belonging to the
' selected tribute, each with search, new, edit, save, cancel and delete. Each side follows the
' same cycle: a search fills a grid, selecting a row copies its name into a read-only box, and New
' or Modify switches that side into edit mode until Save or Cancel returns it to search mode. Edit
' mode sets a flag that the tab control's Selecting handler reads to stop the user leaving the
' page mid-edit. The acts page needs a tribute selected on the first page, because act searches
' and new acts use that row's ID.
Imports GALLAREX.Dichiarazioni

Public Class frmTrbutiAtti

    ''' <summary>
    ''' A single instance of each manager is reused for every save, update and search; its
    ''' properties are assigned just before each Salva or Modifica call.
    ''' </summary>
    Private ManagerAtto As New Atto
    Private ManagerTributo As New Tributo
    ''' <summary>
    ''' Records whether the next Save on each side creates a record (Nuovo) or updates the selected
    ''' one. It is set only by the New and Modify buttons.
    ''' </summary>
    Private tipoOperazioneAtto As OperazioneRichiestaForm
    Private tipoOperazioneTributo As OperazioneRichiestaForm

    ''' <summary>
    ''' While True, the tab Selecting handler cancels any move away from the page being edited.
    ''' SettaInterfacciaAtto and SettaInterfacciaTributo set these flags.
    ''' </summary>
    Private bloccaTabPageAtti As Boolean = False
    Private bloccaTabPageTributi As Boolean = False
    ''' <summary>
    ''' Starts False, so tribute grid selection changes are ignored until the first search has
    ''' finished filling the grid.
    ''' </summary>
    Private eventoSelezioneGrd As Boolean = False

#Region " GestioneInterfacciaTributo "

    ''' <summary>
    ''' Turns the flag off while the grid is refilled, so the burst of SelectionChanged events from
    ''' rebinding does not reload the editor. The flag is turned back on after the Try, so a failed
    ''' search does not leave selection handling off.
    ''' </summary>
    Public Sub CercaTributo()

        eventoSelezioneGrd = False

        Try
            Fn.GrigliaRiempi(dgvTributi, ManagerTributo.Ricerca(txtCercaNomeTributo.Text))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        eventoSelezioneGrd = True

    End Sub

    ''' <summary>
    ''' Column 0 holds the ID and stays hidden, and column 1 holds the name. Callers run this after
    ''' each search, and it assumes the bound source has at least two columns.
    ''' </summary>
    Public Sub SettaGrigliaTributo()

        With dgvTributi.Columns(0)
            .HeaderText = "ID"
            .Width = 80
            .Visible = False
        End With

        With dgvTributi.Columns(1)
            .HeaderText = "Tributo"
            .Width = 518

        End With

    End Sub


    ''' <summary>
    ''' Copies the name from column 1 of the first selected row into the editor. With no selection
    ''' it clears the editor, so it never shows a stale name.
    ''' </summary>
    Public Sub ScaricaDatiTributo()
        If dgvTributi.SelectedRows.Count > 0 Then
            txtNomeTributo.Text = dgvTributi.SelectedRows(0).Cells(1).Value.ToString
        Else
            SvuotaInterfacciaTributo()
        End If
    End Sub


    Public Sub SvuotaInterfacciaTributo()
        txtNomeTributo.Clear()
    End Sub


    ''' <summary>
    ''' Search mode and edit mode are mirror images: the grid, the search box and New/Modify/Delete
    ''' are enabled only when the name box and Save/Cancel are disabled. The Close button is shared
    ''' with the acts side, so editing on either side disables it. Any other StatoForm value leaves
    ''' the controls as they are.
    ''' </summary>
    Public Sub SettaInterfacciaTributo(ByVal stato As StatoForm)
        Select Case stato
            Case StatoForm.Ricerca
                dgvTributi.Enabled = True
                btnCercaTributo.Enabled = True
                txtCercaNomeTributo.Enabled = True

                txtNomeTributo.Enabled = False

                btnNuovoTributo.Enabled = True
                btnModificaTributo.Enabled = True
                btnSalvaTributo.Enabled = False
                btnAnnullaTributo.Enabled = False
                btnEliminaTributo.Enabled = True

                btnChiudi.Enabled = True
                gbxCercaTributo.Enabled = True

                bloccaTabPageTributi = False

            Case StatoForm.Modifica
                dgvTributi.Enabled = False
                btnCercaTributo.Enabled = False
                txtCercaNomeTributo.Enabled = False

                txtNomeTributo.Enabled = True

                btnNuovoTributo.Enabled = False
                btnModificaTributo.Enabled = False
                btnSalvaTributo.Enabled = True
                btnAnnullaTributo.Enabled = True
                btnEliminaTributo.Enabled = False

                btnChiudi.Enabled = False
                gbxCercaTributo.Enabled = False

                bloccaTabPageTributi = True

        End Select

    End Sub

#End Region

#Region " Eventi Pulsanti Tributi "

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click

        Close()

    End Sub

    Private Sub btnEliminaTributo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaTributo.Click

        ' The confirmation is only asked when a row is selected, because AndAlso short-circuits.
        ' Rerunning the search click afterwards refreshes the grid, clears the editor and
        ' reapplies the column layout.
        If dgvTributi.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ManagerTributo.Elimina(dgvTributi.SelectedRows(0).Cells(0).Value.ToString)
            btnCercaTributo_Click(sender, e)
        End If

    End Sub

    Private Sub btnNuovoTributo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovoTributo.Click

        ' The operation is recorded before the form enters edit mode, so Save can choose insert or
        ' update. The editor is cleared afterwards, so a new record starts from an empty name.
        tipoOperazioneTributo = OperazioneRichiestaForm.Nuovo

        SettaInterfacciaTributo(StatoForm.Modifica)
        SvuotaInterfacciaTributo()

        txtNomeTributo.Focus()

    End Sub

    Private Sub btnModificaTributo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificaTributo.Click

        ' Modify needs a selected row, because ModificaTributo later reads its ID. The grid is
        ' disabled in edit mode, so that selection cannot change before Save.
        If dgvTributi.SelectedRows.Count > 0 Then
            tipoOperazioneTributo = OperazioneRichiestaForm.Modifica

            SettaInterfacciaTributo(StatoForm.Modifica)

            txtNomeTributo.Focus()
        End If

    End Sub

    Private Sub btnSalvaTributo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaTributo.Click
        ' Nothing is saved if validation fails, and the form stays in edit mode. On success the
        ' save or update routine runs first, and the interface is then cleared, returned to search
        ' mode, refilled and re-laid out.
        If ControllaDatiTributo() Then
            If tipoOperazioneTributo = OperazioneRichiestaForm.Nuovo Then
                SalvaTributo()
            Else
                ModificaTributo()
            End If
            SvuotaInterfacciaTributo()
            SettaInterfacciaTributo(StatoForm.Ricerca)
            CercaTributo()
            SettaGrigliaTributo()
        End If
    End Sub

    Private Sub btnAnnullaTributo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaTributo.Click

        ' Cancel writes nothing. It restores search mode and reloads the editor from whatever row
        ' is still selected.
        SettaInterfacciaTributo(StatoForm.Ricerca)
        ScaricaDatiTributo()

    End Sub

    Private Sub btnCercaTributo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCercaTributo.Click
        CercaTributo()
        SvuotaInterfacciaTributo()
        SettaGrigliaTributo()
    End Sub

    Private Sub dgvTributi_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvTributi.SelectionChanged

        ' Runs only after a search has finished filling the grid (see eventoSelezioneGrd).
        ' Otherwise the editor follows the selected row.
        If eventoSelezioneGrd Then
            SvuotaInterfacciaTributo()
            ScaricaDatiTributo()
        End If

    End Sub

#End Region

#Region "Automatismi Del Form Tributi"

    ''' <summary>
    ''' If the manager throws, the message is shown and the form stays in edit mode, because the
    ''' refresh calls after Salva are skipped.
    ''' </summary>
    Public Sub SalvaTributo()

        Try
            ManagerTributo.Nome = txtNomeTributo.Text
            ManagerTributo.Salva()
            SvuotaInterfacciaTributo()
            CercaTributo()
            SettaInterfacciaTributo(StatoForm.Ricerca)
        Catch ex As Exception
            MessageBox.Show("Si è verificato un errore nel salvataggio della tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Public Sub ModificaTributo()

        Try
            ' The ID is taken from the hidden column 0 of the selected row, so that row must still
            ' be the one chosen when Modify was clicked.
            ManagerTributo.IDTributo = dgvTributi.SelectedRows(0).Cells(0).Value.ToString
            ManagerTributo.Nome = txtNomeTributo.Text
            ManagerTributo.Modifica()
            SvuotaInterfacciaTributo()
            CercaTributo()
            SettaInterfacciaTributo(StatoForm.Ricerca)
        Catch ex As Exception
            MessageBox.Show("Si è verificato un errore nella modifica della tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' A name made only of whitespace counts as empty. Focus goes back to the box and the function
    ''' returns False, so the caller stays in edit mode.
    ''' </summary>
    Public Function ControllaDatiTributo() As Boolean

        If txtNomeTributo.Text.Trim = "" Then
            MessageBox.Show("Inserire il nome del tributo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNomeTributo.Focus()
        Else
            Return True
        End If

        Return False

    End Function

#End Region

#Region " GestioneInterfacciaAtto "

    ''' <summary>
    ''' Acts are filtered by the search text and by the ID of the tribute selected on the first
    ''' page. Without a selected tribute the row access throws, and the Catch shows the message.
    ''' Column setup is redone after every rebind: the ID and the second column are hidden, and the
    ''' third column shows the name.
    ''' </summary>
    Public Sub CercaAtto()

        Try
            dgvAtti.DataSource = ManagerAtto.Ricerca(txtCercaNomeAtto.Text, dgvTributi.SelectedRows(0).Cells(0).Value.ToString)
            With dgvAtti.Columns(0)
                .HeaderText = "ID"
                .Width = 75
                .Visible = False
            End With

            dgvAtti.Columns(1).Visible = False

            With dgvAtti.Columns(2)
                .HeaderText = "Atto"
                .Width = 518

            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    Public Sub ScaricaDatiAtto()
        If dgvAtti.SelectedRows.Count > 0 Then
            ' The name is read from column 2, matching the layout set up in CercaAtto.
            txtNomeAtto.Text = dgvAtti.SelectedRows.Item(0).Cells(2).Value.ToString
        Else
            SvuotaInterfacciaAtto()
        End If
    End Sub


    Public Sub SvuotaInterfacciaAtto()
        txtNomeAtto.Clear()
    End Sub

    ''' <summary>
    ''' Same two-state scheme as the tribute side, with bloccaTabPageAtti guarding the move back to
    ''' the tributes page.
    ''' </summary>
    Public Sub SettaInterfacciaAtto(ByVal stato As StatoForm)
        Select Case stato
            Case StatoForm.Ricerca
                dgvAtti.Enabled = True
                btnCercaAtto.Enabled = True
                txtCercaNomeAtto.Enabled = True

                txtNomeAtto.Enabled = False

                btnNuovoAtto.Enabled = True
                btnModificaAtto.Enabled = True
                btnSalvaAtto.Enabled = False
                btnAnnullaAtto.Enabled = False
                btnEliminaAtto.Enabled = True

                btnChiudi.Enabled = True
                gbxCercaAtto.Enabled = True

                bloccaTabPageAtti = False
            Case StatoForm.Modifica
                dgvAtti.Enabled = False
                btnCercaAtto.Enabled = False
                txtCercaNomeAtto.Enabled = False

                txtNomeAtto.Enabled = True

                btnNuovoAtto.Enabled = False
                btnModificaAtto.Enabled = False
                btnSalvaAtto.Enabled = True
                btnAnnullaAtto.Enabled = True
                btnEliminaAtto.Enabled = False

                btnChiudi.Enabled = False
                gbxCercaAtto.Enabled = False

                bloccaTabPageAtti = True
        End Select
    End Sub

#End Region

#Region " Automatismi Del Form Atti"

    Public Sub SalvaAtto()

        Try
            ManagerAtto.Nome = txtNomeAtto.Text
            ' A new act is linked to the tribute selected on the first page by that row's ID.
            ' Errors are reported but not rethrown, so the caller still leaves edit mode.
            ManagerAtto.fIDTributo = dgvTributi.SelectedRows(0).Cells(0).Value.ToString
            ManagerAtto.Salva()
        Catch ex As Exception
            MessageBox.Show("Si è verificato un errore nel salvataggio della tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Public Sub ModificaAtto()

        Try
            ' Updates the act selected when Modify was clicked. Its grid is disabled during
            ' editing, so that selection stays fixed.
            ManagerAtto.IDAtto = dgvAtti.SelectedRows(0).Cells(0).Value.ToString
            ManagerAtto.Nome = txtNomeAtto.Text
            ManagerAtto.Modifica()
        Catch ex As Exception
            MessageBox.Show("Si è verificato un errore nella modifica dell atto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Public Function ControllaDatiAtto() As Boolean

        If txtNomeAtto.Text.Trim = "" Then
            MessageBox.Show("Inserire il nome dell'atto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNomeAtto.Focus()
        Else
            Return True
        End If

        Return False

    End Function

#End Region

#Region " Eventi Pulsanti Atti "

    Private Sub btnCercaAtto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCercaAtto.Click
        CercaAtto()
    End Sub

    Private Sub btnNuovoAtto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovoAtto.Click

        SettaInterfacciaAtto(StatoForm.Modifica)
        tipoOperazioneAtto = OperazioneRichiestaForm.Nuovo
        SvuotaInterfacciaAtto()

        txtNomeAtto.Focus()

    End Sub

    Private Sub btnModificaAtto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificaAtto.Click

        If dgvAtti.SelectedRows.Count > 0 Then

            SettaInterfacciaAtto(StatoForm.Modifica)
            tipoOperazioneAtto = OperazioneRichiestaForm.Modifica

            txtNomeAtto.Focus()
        End If

    End Sub

    Private Sub btnSalvaAtto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaAtto.Click
        ' Unlike the tribute side, the save routines here do not refresh the interface themselves.
        ' This handler clears the editor, returns to search mode and reruns the search whether the
        ' save succeeded or not.
        If ControllaDatiAtto() Then
            If tipoOperazioneAtto = OperazioneRichiestaForm.Nuovo Then
                SalvaAtto()
            Else
                ModificaAtto()
            End If
            SvuotaInterfacciaAtto()
            SettaInterfacciaAtto(StatoForm.Ricerca)
            CercaAtto()
        End If
    End Sub

    Private Sub btnAnnullaAtto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaAtto.Click

        SettaInterfacciaAtto(StatoForm.Ricerca)
        ScaricaDatiAtto()
    End Sub

    Private Sub btnEliminaAtto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaAtto.Click
        If dgvAtti.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The act is deleted by the ID in hidden column 0, and the list is then re-searched
            ' under the current tribute.
            ManagerAtto.Elimina(dgvAtti.SelectedRows(0).Cells(0).Value.ToString)
            CercaAtto()
        End If
    End Sub

    Private Sub dgvAtti_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dgvAtti.SelectionChanged

        ' There is no suppression flag here, so each selection change, including those caused by
        ' rebinding, reloads or clears the editor.
        If dgvAtti.SelectedRows.Count > 0 Then
            SvuotaInterfacciaAtto()
            ScaricaDatiAtto()
        Else
            SvuotaInterfacciaAtto()
        End If

    End Sub

#End Region

#Region "Eventi del Form"

    Private Sub frmTrbutiAtti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The connection setup runs before any search, and the tribute list is then filled and its
        ' columns laid out.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        CercaTributo()
        SettaGrigliaTributo()

    End Sub

    Private Sub tabTributiAtti_Selecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabTributiAtti.Selecting

        ' Moving to the page at index 1 is refused while a tribute is being edited or when no
        ' tribute is selected. Otherwise the tribute's name is shown in the label, and its acts
        ' are loaded before the page appears.
        If bloccaTabPageTributi And e.TabPageIndex = 1 Then
            e.Cancel = True
            MessageBox.Show("Terminare la modifica del tributo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf dgvTributi.SelectedRows.Count = 0 And e.TabPageIndex = 1 Then
            e.Cancel = True
            MessageBox.Show("Selezionare un tributo per cui visualizzare gli atti", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        ElseIf e.TabPageIndex = 1 Then
            lblNomeTributo.Text = dgvTributi.SelectedRows(0).Cells(1).Value.ToString
            CercaAtto()
        End If


        ' This check is separate from the chain above, so it also runs for index 0. It refuses the
        ' move back to the first page while an act is being edited.
        If bloccaTabPageAtti And e.TabPageIndex = 0 Then
            e.Cancel = True
            MessageBox.Show("Terminare la modifica dell'atto", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

#End Region


End Class
