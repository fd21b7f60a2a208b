' Maintains three linked sets of records: motivations (a name), yearly amount bands for one
' motivation (year, minimum, maximum, contribution, percentage contribution), and yearly
' requirement configurations for one motivation. Each set lives on its own tab and follows the
' same cycle. A search fills a grid, and selecting a row loads the edit fields. Nuovo or Modifica
' puts that tab into edit state. Salva validates, writes through the matching manager object, then
' clears the fields, returns to Ricerca and searches again. The row selected in dgvMotivazione is
' the parent key for the other two tabs. The blocca flags stop the user leaving a tab while it is
' in edit state, and erroreSalvataggio tells the Save handlers whether the write failed.
Imports GALLAREX.Enterprise.Agevolazioni

Public Class frmEnterpriseAgevolazioniMotivazioni
    'Agevolazioni
    Dim ManagerMotivazioneIA As New MotivazioneImportoAnnuo
    ''' <summary>
    ''' Data access for the yearly requirement configurations of the selected motivation.
    ''' </summary>
    Dim ManagerMotivazioneRA As New MotivazioneRequisitiAnno
    'Agevolazioni
    Dim ManagerMotivazione As New Enterprise.Agevolazioni.Motivazione
    ''' <summary>
    ''' Set by the Nuovo and Modifica buttons and read by the Save handler to choose between Salva
    ''' and Modifica. ControllaDatiMotivazioneIA also reads it to decide whether to pass the edited
    ''' band's ID to the overlap check.
    ''' </summary>
    Dim tipoOperazioneMotivazioneIA As OperazioneRichiestaForm
    ''' <summary>
    ''' Also read by SettaInterfacciaMotivazioneRA, which enables the year box only for Nuovo, and
    ''' by the year box's Leave handler to decide when to look for an existing configuration.
    ''' </summary>
    Dim tipoOperazioneMotivazioneRA As OperazioneRichiestaForm
    Dim tipoOperazioneMotivazione As OperazioneRichiestaForm
    ''' <summary>
    ''' The three blocca flags are written only by the SettaInterfaccia routines: True in Modifica
    ''' and False in Ricerca. tabTributiAtti_Selecting reads them to refuse any tab other than the
    ''' one being edited.
    ''' </summary>
    Dim bloccaTabPageMotivazioneRA As Boolean = False
    Dim bloccaTabPageMotivazioneIA As Boolean = False
    Dim bloccaTabPageMotivazione As Boolean = False
    ''' <summary>
    ''' While False, dgvMotivazione_SelectionChanged does nothing. This stops the rebinding and the
    ''' first-row selection in CercaMotivazione from reloading the name box mid-refresh. Because it
    ''' starts False, selection events before the first search are also ignored.
    ''' </summary>
    Dim eventoSelezioneGrd As Boolean = False
    ''' <summary>
    ''' Set by the save and edit routines when the database write fails, so the caller keeps the
    ''' typed values and the edit state.
    ''' </summary>
    Dim erroreSalvataggio As Boolean = False

    'Gestione motivazioni

    Public Sub CercaMotivazione()
        eventoSelezioneGrd = False
        Try
            Fn.GrigliaRiempi(dgvMotivazione, ManagerMotivazione.Ricerca(txtCercaNomeMotivazione.Text))
            ' Selecting the first row gives the other tabs a parent motivation. The name box is
            ' not filled, because SelectionChanged is still muted at this point.
            If dgvMotivazione.RowCount > 0 Then dgvMotivazione.Rows(0).Selected = True
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' This runs outside the Try, so the columns are relabelled even when the search has
        ' failed, provided the grid has them.
        SettaGrigliaMotivazione()
        ' Re-armed only after the grid and its columns are settled. Later clicks by the user then
        ' load the name box.
        eventoSelezioneGrd = True
    End Sub

    Public Sub SettaGrigliaMotivazione()
        ' Columns(1) would throw when the grid has fewer than two columns, for example when no
        ' search has bound data yet.
        If dgvMotivazione.Columns.Count < 2 Then Exit Sub
        With dgvMotivazione.Columns(0)
            .HeaderText = "ID"
            .Width = 80

        End With
        With dgvMotivazione.Columns(1)
            .HeaderText = "Motivazione"
            .Width = 650
        End With
    End Sub

    Public Sub ScaricaDatiMotivazione()
        If dgvMotivazione.SelectedRows.Count > 0 Then
            ' Cell 1 holds the name and cell 0 the ID, as labelled in SettaGrigliaMotivazione.
            txtNomeMotivazione.Text = dgvMotivazione.SelectedRows(0).Cells(1).Value.ToString
        Else
            SvuotaInterfacciaMotivazione()
        End If
    End Sub

    Public Sub SvuotaInterfacciaMotivazione()
        txtNomeMotivazione.Clear()
    End Sub

    ''' <summary>
    ''' Ricerca enables browsing and the list actions. Modifica disables the grid, the search
    ''' controls and Chiudi, enables only the name box with Salva and Annulla, and raises
    ''' bloccaTabPageMotivazione so the tab cannot be left mid-edit.
    ''' </summary>
    Public Sub SettaInterfacciaMotivazione(ByVal stato As StatoForm)
        Select Case stato
            Case StatoForm.Ricerca
                dgvMotivazione.Enabled = True
                btnCercaMotivazione.Enabled = True
                txtCercaNomeMotivazione.Enabled = True
                txtNomeMotivazione.Enabled = False
                btnNuovoMotivazioni.Enabled = True
                btnModificaMotivazioni.Enabled = True
                btnSalvaMotivazioni.Enabled = False
                btnAnnullaMotivazioni.Enabled = False
                btnEliminaMotivazioni.Enabled = True
                btnChiudi.Enabled = True
                gbxCercaTributo.Enabled = True
                bloccaTabPageMotivazione = False
            Case StatoForm.Modifica
                dgvMotivazione.Enabled = False
                btnCercaMotivazione.Enabled = False
                txtCercaNomeMotivazione.Enabled = False
                txtNomeMotivazione.Enabled = True
                btnNuovoMotivazioni.Enabled = False
                btnModificaMotivazioni.Enabled = False
                btnSalvaMotivazioni.Enabled = True
                btnAnnullaMotivazioni.Enabled = True
                btnEliminaMotivazioni.Enabled = False
                btnChiudi.Enabled = False
                gbxCercaTributo.Enabled = False
                bloccaTabPageMotivazione = True
        End Select
    End Sub

    ''' <summary>
    ''' Errors are caught here and shown as a message, and erroreSalvataggio is set so the caller
    ''' can keep the typed values.
    ''' </summary>
    Public Sub SalvaMotivazione()
        Try
            ' Only the name is assigned for a new motivation; no ID is set from the form.
            ManagerMotivazione.Nome = txtNomeMotivazione.Text
            ManagerMotivazione.Salva()
            SvuotaInterfacciaMotivazione()
            CercaMotivazione()
            SettaInterfacciaMotivazione(StatoForm.Ricerca)
        Catch ex As Exception
            erroreSalvataggio = True
            MessageBox.Show("Si è verificato un errore nel salvataggio della tipologia di motivazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub ModificaMotivazione()
        Try
            ' The ID comes from the selected row. The grid is disabled while in Modifica, so this
            ' is still the row the user chose to edit. The Modifica button only enters edit state
            ' when a row is selected.
            ManagerMotivazione.IDMotivazione = dgvMotivazione.SelectedRows(0).Cells(0).Value.ToString
            ManagerMotivazione.Nome = txtNomeMotivazione.Text
            ManagerMotivazione.Modifica()
            SvuotaInterfacciaMotivazione()
            CercaMotivazione()
            SettaInterfacciaMotivazione(StatoForm.Ricerca)
        Catch ex As Exception
            erroreSalvataggio = True
            MessageBox.Show("Si è verificato un errore nella modifica della tipologia di motivazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The only rule for a motivation is a non-blank name after trimming. For example, "   " is
    ''' rejected and the focus returns to the name box.
    ''' </summary>
    Public Function ControllaDatiTributo() As Boolean
        If txtNomeMotivazione.Text.Trim = "" Then
            MessageBox.Show("Inserire il nome della motivazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNomeMotivazione.Focus()
            Return False
        Else
            Return True
        End If

    End Function

    'Gestine importi annui

    Public Sub CercaMotivazioneIA()
        Try
            ' The bands are filtered by the year typed in the search box and by the ID in cell 0
            ' of the selected motivation. With no motivation selected, SelectedRows(0) throws and
            ' the message box shows the error. A column missing from the result also throws here,
            ' and the columns after it stay unformatted.
            dgvMotivazioneIA.DataSource = ManagerMotivazioneIA.Ricerca(txtCercaAnno.Text, dgvMotivazione.SelectedRows(0).Cells(0).Value.ToString)
            With dgvMotivazioneIA.Columns("IDAgevolazioneMotivazioneImportoAnno")
                .HeaderText = "ID"
                .Width = 75
                .Visible = False
            End With
            ' The second column is hidden by position rather than by name.
            dgvMotivazioneIA.Columns(1).Visible = False
            With dgvMotivazioneIA.Columns("Anno")
                .HeaderText = "Anno"
                .Width = 120
            End With
            With dgvMotivazioneIA.Columns("ImportoMin")
                .HeaderText = "Importo Min"
                .Width = 218
            End With
            With dgvMotivazioneIA.Columns("Importo")
                ' The Importo column is the band's upper bound. It pairs with txtImporto, which
                ' validation treats as the maximum.
                .HeaderText = "Importo Max"
                .Width = 219
            End With
            With dgvMotivazioneIA.Columns("Contributo")
                .HeaderText = "Contributo"
                .Width = 85
            End With
            With dgvMotivazioneIA.Columns("ContributoPercentuale")
                .HeaderText = "Contributo(%)"
                .Width = 85
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Public Sub ScaricaDatiMotivazioneIA()
        ' Reads cells by column name and needs a selected row. Every caller checks
        ' SelectedRows.Count before calling.
        txtImporto.Text = dgvMotivazioneIA.SelectedRows(0).Cells("Importo").Value.ToString
        txtAnno.Text = dgvMotivazioneIA.SelectedRows(0).Cells("Anno").Value.ToString
        txtImportoMinimo.Text = dgvMotivazioneIA.SelectedRows(0).Cells("ImportoMin").Value.ToString
        txtContributo.Text = dgvMotivazioneIA.SelectedRows(0).Cells("Contributo").Value.ToString
        txtContributoPercentuale.Text = dgvMotivazioneIA.SelectedRows(0).Cells("ContributoPercentuale").Value.ToString
    End Sub

    Public Sub SvuotaInterfacciaMotivazioneIA()
        txtImporto.Clear()
        txtImportoMinimo.Clear()
        txtAnno.Clear()
        txtContributo.Clear()
        txtContributoPercentuale.Clear()
    End Sub

    ''' <summary>
    ''' Mirrors SettaInterfacciaMotivazione for the band tab. Modifica enables all five value boxes,
    ''' locks the grid, the search controls and Chiudi, and raises bloccaTabPageMotivazioneIA.
    ''' </summary>
    Public Sub SettaInterfacciaMotivazioneIA(ByVal stato As StatoForm)
        Select Case stato
            Case StatoForm.Ricerca
                dgvMotivazioneIA.Enabled = True
                btnCercaImportoAnnuo.Enabled = True
                txtCercaAnno.Enabled = True
                txtAnno.Enabled = False
                txtImportoMinimo.Enabled = False
                txtImporto.Enabled = False
                txtContributo.Enabled = False
                txtContributoPercentuale.Enabled = False
                btnNuovoImportoAnnuo.Enabled = True
                btnModificaImportoAnnuo.Enabled = True
                btnSalvaImportoAnnuo.Enabled = False
                btnAnnullaImportoAnnuo.Enabled = False
                btnEliminaImportoAnnuo.Enabled = True
                btnChiudi.Enabled = True
                gbxCercaAtto.Enabled = True
                bloccaTabPageMotivazioneIA = False
            Case StatoForm.Modifica
                dgvMotivazioneIA.Enabled = False
                btnCercaImportoAnnuo.Enabled = False
                txtCercaAnno.Enabled = False
                txtAnno.Enabled = True
                txtImportoMinimo.Enabled = True
                txtImporto.Enabled = True
                txtContributo.Enabled = True
                txtContributoPercentuale.Enabled = True
                btnNuovoImportoAnnuo.Enabled = False
                btnModificaImportoAnnuo.Enabled = False
                btnSalvaImportoAnnuo.Enabled = True
                btnAnnullaImportoAnnuo.Enabled = True
                btnEliminaImportoAnnuo.Enabled = False
                btnChiudi.Enabled = False
                gbxCercaAtto.Enabled = False
                bloccaTabPageMotivazioneIA = True
        End Select
    End Sub

    Public Sub SalvaMotivazioneIA()
        Try
            ' The text goes in unconverted. ControllaDatiMotivazioneIA has already checked it,
            ' because the Save handler validates before calling this.
            ManagerMotivazioneIA.Anno = txtAnno.Text
            ManagerMotivazioneIA.Importo = txtImporto.Text
            ManagerMotivazioneIA.ImportoMin = txtImportoMinimo.Text
            ManagerMotivazioneIA.Contributo = txtContributo.Text
            ManagerMotivazioneIA.ContributoPercentuale = txtContributoPercentuale.Text
            ' The parent key is read from the selected motivation row by column name.
            ManagerMotivazioneIA.fIDMotivazione = dgvMotivazione.SelectedRows(0).Cells("IDAgevolazioneMotivazione").Value.ToString
            ManagerMotivazioneIA.Salva()

        Catch ex As Exception
            erroreSalvataggio = True
            MessageBox.Show("Si è verificato un errore nel salvataggio della tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub ModificaMotivazioneIA()
        Try
            ' The band being edited is identified by its own ID from the selected band row. The
            ' band grid is disabled during Modifica, so the selection cannot change before this
            ' runs.
            ManagerMotivazioneIA.IDMotivazioneImportoAnno = dgvMotivazioneIA.SelectedRows(0).Cells("IDAgevolazioneMotivazioneImportoAnno").Value.ToString
            ManagerMotivazioneIA.Anno = txtAnno.Text
            ManagerMotivazioneIA.ImportoMin = txtImportoMinimo.Text
            ManagerMotivazioneIA.Importo = txtImporto.Text
            ManagerMotivazioneIA.Contributo = txtContributo.Text
            ManagerMotivazioneIA.ContributoPercentuale = txtContributoPercentuale.Text

            ManagerMotivazioneIA.Modifica()

        Catch ex As Exception
            erroreSalvataggio = True
            MessageBox.Show("Si è verificato un errore nella modifica dell importo annuo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, focusing the offending box. The year must
    ''' be an integer, minimum and maximum must be numbers, and minimum must not exceed maximum. The
    ''' band must not overlap another band for the same year, and the contribution, if given, must
    ''' be a number. For example, minimum 1000 and maximum 500 fail the comparison, while 500 and
    ''' 500 pass it.
    ''' </summary>
    Public Function ControllaDatiMotivazioneIA() As Boolean
        If Not isLong(txtAnno.Text.Trim, False) Then
            MessageBox.Show("Inserire un anno valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnno.Focus()
            Return False
        End If
        If (Not isDouble(txtImportoMinimo.Text.Trim)) Then
            MessageBox.Show("Inserire un importo minimo valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtImportoMinimo.Focus()
            Return False
        End If
        If (Not isDouble(txtImporto.Text.Trim)) Then
            MessageBox.Show("Inserire un importo massimo valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtImporto.Focus()
            Return False
        End If
        If cnDouble(txtImportoMinimo.Text) > cnDouble(txtImporto.Text) Then
            MessageBox.Show("L'importo minimo non può essere superiore all'importo massimo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtImporto.Focus()
            Return False
        End If
        ' In Modifica the edited band's ID is passed so the overlap check can leave that row out.
        ' For Nuovo an empty string is passed instead. The year and both bounds are sent as text.
        If ManagerMotivazioneIA.ControllaRangeCoperto(txtAnno.Text, dgvMotivazione.SelectedRows(0).Cells("IDAgevolazioneMotivazione").Value.ToString, txtImportoMinimo.Text.Trim, txtImporto.Text.Trim, If(tipoOperazioneMotivazioneIA = OperazioneRichiestaForm.Modifica, dgvMotivazioneIA.SelectedRows(0).Cells("IDAgevolazioneMotivazioneImportoAnno").Value.ToString, "")) Then
            MessageBox.Show("Il range rappresentato da Importo minimo-Importo massimo è già coperto da un'altra fascia per l'anno", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtContributo.Focus()
            Return False
        End If
        ' A blank contribution is allowed. The And operator evaluates both sides, but the result
        ' is the same: blank passes and "abc" fails.
        If (txtContributo.Text.Trim <> "" And Not isDouble(txtContributo.Text.Trim)) Then
            MessageBox.Show("Il contributo specificato non è valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtContributo.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnEliminaMotivazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaMotivazioni.Click
        ' Deletion needs a selected row and a Yes answer. The grid is then refreshed through the
        ' search button handler, which also clears the name box.
        If dgvMotivazione.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ManagerMotivazione.Elimina(dgvMotivazione.SelectedRows(0).Cells(0).Value.ToString)
                btnCercaMotivazione_Click(sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The mode is set before the UI changes. The name box is then cleared so a new motivation
    ''' starts empty.
    ''' </summary>
    Private Sub btnNuovoMotivazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovoMotivazioni.Click
        tipoOperazioneMotivazione = OperazioneRichiestaForm.Nuovo
        SettaInterfacciaMotivazione(StatoForm.Modifica)
        SvuotaInterfacciaMotivazione()
        txtNomeMotivazione.Focus()
    End Sub

    Private Sub btnModificaMotivazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificaMotivazioni.Click
        ' Edit state is entered only with a selected row. The name box keeps the value loaded from
        ' that row.
        If dgvMotivazione.SelectedRows.Count > 0 Then
            tipoOperazioneMotivazione = OperazioneRichiestaForm.Modifica
            SettaInterfacciaMotivazione(StatoForm.Modifica)
            txtNomeMotivazione.Focus()
        End If
    End Sub

    Private Sub btnSalvaMotivazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaMotivazioni.Click
        ' The flag is reset before each attempt so an earlier failure does not block this save. On
        ' failure the form stays in Modifica and the typed name is kept.
        If ControllaDatiTributo() Then
            erroreSalvataggio = False
            If tipoOperazioneMotivazione = OperazioneRichiestaForm.Nuovo Then
                SalvaMotivazione()
            Else
                ModificaMotivazione()
            End If
            If erroreSalvataggio Then Exit Sub
            SvuotaInterfacciaMotivazione()
            SettaInterfacciaMotivazione(StatoForm.Ricerca)
            CercaMotivazione()
        End If
    End Sub

    ''' <summary>
    ''' Returning to Ricerca re-enables the grid. The typed text is then replaced with the selected
    ''' row's name, or cleared when no row is selected.
    ''' </summary>
    Private Sub btnAnnullaMotivazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaMotivazioni.Click
        SettaInterfacciaMotivazione(StatoForm.Ricerca)
        ScaricaDatiMotivazione()
    End Sub

    Private Sub btnCercaMotivazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCercaMotivazione.Click
        ' After the search the name box is cleared, so the automatically selected first row is not
        ' shown until the user selects a row.
        CercaMotivazione()
        SvuotaInterfacciaMotivazione()
        SettaGrigliaMotivazione()
    End Sub

    Private Sub dgvMotivazione_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvMotivazione.SelectionChanged
        ' Runs only after CercaMotivazione has finished, see eventoSelezioneGrd.
        If eventoSelezioneGrd Then
            SvuotaInterfacciaMotivazione()
            ScaricaDatiMotivazione()
        End If
    End Sub

    Private Sub btnCercaImportoAnnuo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCercaImportoAnnuo.Click
        ' Re-applies the year filter to the selected motivation's bands.
        CercaMotivazioneIA()
    End Sub

    Private Sub btnNuovoImportoAnnuo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovoImportoAnnuo.Click
        ' The order does not matter here, because SettaInterfacciaMotivazioneIA does not read the
        ' mode. The fields are cleared for a new band.
        SettaInterfacciaMotivazioneIA(StatoForm.Modifica)
        tipoOperazioneMotivazioneIA = OperazioneRichiestaForm.Nuovo
        SvuotaInterfacciaMotivazioneIA()
        txtAnno.Focus()
    End Sub

    Private Sub btnModificaImportoAnnuo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModificaImportoAnnuo.Click
        ' Enters edit state only with a selected band. The boxes keep the values that selection
        ' already loaded.
        If dgvMotivazioneIA.SelectedRows.Count > 0 Then
            SettaInterfacciaMotivazioneIA(StatoForm.Modifica)
            tipoOperazioneMotivazioneIA = OperazioneRichiestaForm.Modifica
            txtAnno.Focus()
        End If
    End Sub

    Private Sub btnSalvaImportoAnnuo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaImportoAnnuo.Click
        ' Salva and Modifica show their own errors; after a failed write the form stays in
        ' Modifica with the typed values kept.
        If ControllaDatiMotivazioneIA() Then
            ' Reset before each attempt. SalvaMotivazioneIA and ModificaMotivazioneIA set it on
            ' failure.
            erroreSalvataggio = False
            If tipoOperazioneMotivazioneIA = OperazioneRichiestaForm.Nuovo Then
                SalvaMotivazioneIA()
            Else
                ModificaMotivazioneIA()
            End If
            If erroreSalvataggio Then Exit Sub
            ' After a successful write, the fields are cleared and the tab returns to Ricerca. The
            ' search then reloads the band grid, which refires selection and loads the current
            ' row.
            SvuotaInterfacciaMotivazioneIA()
            SettaInterfacciaMotivazioneIA(StatoForm.Ricerca)
            CercaMotivazioneIA()

        End If
    End Sub

    Private Sub btnAnnullaImportoAnnuo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaImportoAnnuo.Click
        ' Discards the edits by reloading the selected band, or clears the boxes when no band is
        ' selected.
        SettaInterfacciaMotivazioneIA(StatoForm.Ricerca)
        If dgvMotivazioneIA.SelectedRows.Count > 0 Then ScaricaDatiMotivazioneIA() Else SvuotaInterfacciaMotivazioneIA()
    End Sub

    Private Sub btnEliminaImportoAnnuo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminaImportoAnnuo.Click
        If dgvMotivazioneIA.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Deletes using cell 0 of the selected band row, then searches again with the
                ' current year filter.
                ManagerMotivazioneIA.Elimina(dgvMotivazioneIA.SelectedRows(0).Cells(0).Value.ToString)
                CercaMotivazioneIA()
            End If
        End If
    End Sub

    Private Sub dgvMotivazioneIA_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvMotivazioneIA.SelectionChanged
        ' This handler has no mute flag. Rebinding in CercaMotivazioneIA can fire it, and it then
        ' loads the newly selected band or empties the boxes.
        If dgvMotivazioneIA.SelectedRows.Count > 0 Then
            SvuotaInterfacciaMotivazioneIA()
            ScaricaDatiMotivazioneIA()
        Else
            SvuotaInterfacciaMotivazioneIA()
        End If
    End Sub

    Private Sub frmTrbutiAtti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The database connection is initialised first, because CercaMotivazione queries through
        ' ManagerMotivazione straight away.
        InizializzaConnessioneDatabase()
        CercaMotivazione()
        SettaGrigliaMotivazione()
    End Sub

    ''' <summary>
    ''' Decides whether a tab switch is allowed, and refreshes the tab being entered. It checks in
    ''' order: an edit in progress on the motivation tab, then on the band tab, then on the
    ''' requirement tab. Each edit may leave only for its own tab. It then requires a selected
    ''' motivation for any tab other than the motivation tab. For example, while a band is in
    ''' Modifica, clicking the motivation tab is cancelled with a message, but reselecting the band
    ''' tab is not.
    ''' </summary>
    Private Sub tabTributiAtti_Selecting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TabControlCancelEventArgs) Handles tabTributiAtti.Selecting
        If bloccaTabPageMotivazione And Not e.TabPage.Equals(tabpMotivazioni) Then
            e.Cancel = True
            MessageBox.Show("Terminare la modifica della motivazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            If bloccaTabPageMotivazioneIA And Not e.TabPage.Equals(tabpImportiAnnui) Then
                e.Cancel = True
                MessageBox.Show("Terminare la modifica dell'importo annuo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                If bloccaTabPageMotivazioneRA And Not e.TabPage.Equals(tabpRequisitiControllare) Then
                    e.Cancel = True
                    MessageBox.Show("Terminare la modifica dei requisiti da controllare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Else
                    If dgvMotivazione.SelectedRows.Count < 1 And Not e.TabPage.Equals(tabpMotivazioni) Then
                        e.Cancel = True
                        MessageBox.Show("Selezionare una motivazione per cui visualizzare gli importi annui", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ' Each time the band tab is entered, its label shows the motivation's
                        ' name. The bands are reloaded and the tab is reset to Ricerca.
                        If e.TabPage.Equals(tabpImportiAnnui) Then
                            lblImportiAnnuiNomeMotivazione.Text = dgvMotivazione.SelectedRows(0).Cells(1).Value.ToString
                            CercaMotivazioneIA()
                            SettaInterfacciaMotivazioneIA(StatoForm.Ricerca)
                        Else
                            ' The same refresh is done for the requirement tab, using the
                            ' motivation name from cell 1.
                            If e.TabPage.Equals(tabpRequisitiControllare) Then
                                lblRequisitiAnnuiNomeMotivazione.Text = dgvMotivazione.SelectedRows(0).Cells(1).Value.ToString
                                CercaMotivazioneRA()
                                SettaInterfacciaMotivazioneRA(StatoForm.Ricerca)
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    'Agevolazioni requisiti anno
    Public Sub CercaMotivazioneRA()
        Try
            ' The configurations are filtered by the year typed in the filter box and by the ID in
            ' cell 0 of the selected motivation. Errors, including a missing selected motivation,
            ' are shown as a message.
            grdMotivazioneRA.DataSource = ManagerMotivazioneRA.Cerca(txtMotivazioneRAFiltroAnno.Text, dgvMotivazione.SelectedRows(0).Cells(0).Value.ToString)

            With grdMotivazioneRA.Columns("Anno")
                .HeaderText = "Anno"
                .Width = 230
            End With

            With grdMotivazioneRA.Columns("NumeroRequisitiAbilitati")
                .HeaderText = "N°Requisti"
                .Width = 500
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' In Ricerca the detail grid is read-only, and in Modifica it becomes editable. Modifica also
    ''' locks the configuration list, the filter and Chiudi, and raises bloccaTabPageMotivazioneRA.
    ''' </summary>
    Public Sub SettaInterfacciaMotivazioneRA(ByVal stato As StatoForm)
        Select Case stato
            Case StatoForm.Ricerca
                grdMotivazioneRA.Enabled = True
                btnMotivazioneRACerca.Enabled = True
                txtMotivazioneRAFiltroAnno.Enabled = True
                txtMotivazioneRAAnno.Enabled = False
                grdMotivazioneRADettaglio.ReadOnly = True
                btnMotivReqAnnNuovo.Enabled = True
                btnMotivReqAnnSalva.Enabled = False
                btnMotivReqAnnModifica.Enabled = True
                btnMotivReqAnnAnnulla.Enabled = False
                btnMotivReqAnnElimina.Enabled = True
                btnChiudi.Enabled = True
                GroupBox1.Enabled = True
                bloccaTabPageMotivazioneRA = False
            Case StatoForm.Modifica
                grdMotivazioneRA.Enabled = False
                btnMotivazioneRACerca.Enabled = False
                txtMotivazioneRAFiltroAnno.Enabled = False
                ' The year box is enabled only for Nuovo. When editing, the year of an existing
                ' configuration stays fixed.
                txtMotivazioneRAAnno.Enabled = If(tipoOperazioneMotivazioneRA <> OperazioneRichiestaForm.Nuovo, False, True)
                grdMotivazioneRADettaglio.ReadOnly = False
                btnMotivReqAnnNuovo.Enabled = False
                btnMotivReqAnnSalva.Enabled = True
                btnMotivReqAnnModifica.Enabled = False
                btnMotivReqAnnAnnulla.Enabled = True
                btnMotivReqAnnElimina.Enabled = False
                btnChiudi.Enabled = False
                GroupBox1.Enabled = False
                bloccaTabPageMotivazioneRA = True
        End Select
    End Sub

    Public Sub SvuotaInterfacciaMotivazioneRA()
        txtMotivazioneRAAnno.Clear()
        ' Columns are not generated from the data, so the grid keeps its own columns, including
        ' the Selezionato column that ControllaDatiMotivazioneRA reads.
        grdMotivazioneRADettaglio.AutoGenerateColumns = False
        ' Passing an empty year loads the selected motivation's requirement list with no year
        ' attached, which is the starting point for a new configuration. Clearing the year first
        ' does not trigger a reload from TextChanged, because empty text is not four characters
        ' long.
        grdMotivazioneRADettaglio.DataSource = ManagerMotivazioneRA.OttieniDettagli(dgvMotivazione.SelectedRows(0).Cells("IDAgevolazioneMotivazione").Value.ToString, "")
    End Sub

    Private Sub btnMotivReqAnnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMotivReqAnnNuovo.Click
        ' The mode must be set before SettaInterfacciaMotivazioneRA runs, because that routine
        ' reads it to enable the year box.
        tipoOperazioneMotivazioneRA = OperazioneRichiestaForm.Nuovo
        SettaInterfacciaMotivazioneRA(StatoForm.Modifica)
        SvuotaInterfacciaMotivazioneRA()
        txtMotivazioneRAAnno.Focus()
    End Sub

    Private Sub btnMotivReqAnnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMotivReqAnnSalva.Click
        If ControllaDatiMotivazioneRA() Then
            ' Save errors are shown inside SalvaModificaMotivazioneRA; after a failure the form
            ' stays in Modifica with the edits kept.
            erroreSalvataggio = False
            ' One call covers both new and edited configurations. On failure the form stays in
            ' Modifica with the year and ticks kept.
            SalvaModificaMotivazioneRA()
            If erroreSalvataggio Then Exit Sub
            SvuotaInterfacciaMotivazioneRA()
            SettaInterfacciaMotivazioneRA(StatoForm.Ricerca)
            CercaMotivazioneRA()
        End If
    End Sub

    Private Sub btnMotivReqAnnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMotivReqAnnAnnulla.Click
        ' Returns to Ricerca, then reloads the year and details of the selected configuration.
        ' With no configuration selected, the loader exits and leaves the boxes as they are.
        SettaInterfacciaMotivazioneRA(StatoForm.Ricerca)
        ScaricaDatiMotivazioneRA()
    End Sub

    Private Sub btnMotivReqAnnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMotivReqAnnElimina.Click
        If grdMotivazioneRA.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' A configuration is identified by the pair of motivation ID and year, so both are
                ' passed.
                ManagerMotivazioneRA.Elimina(dgvMotivazione.SelectedRows(0).Cells("IDAgevolazioneMotivazione").Value.ToString, grdMotivazioneRA.SelectedRows(0).Cells("Anno").Value.ToString)
                CercaMotivazioneRA()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The year must be non-blank, exactly four characters after trimming, and an integer. At least
    ''' one requirement must be ticked. For example, "123" fails the length check, and "12x4" passes
    ''' the length check but fails isLong.
    ''' </summary>
    Public Function ControllaDatiMotivazioneRA() As Boolean
        If txtMotivazioneRAAnno.Text.Trim = "" Then
            MessageBox.Show("Impostare un anno di riferimento per i requisiti", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtMotivazioneRAAnno.Focus()
            Return False
        End If

        If txtMotivazioneRAAnno.Text.Trim.Length <> 4 Then
            MessageBox.Show("Lunghezza anno di riferimento per i requisiti", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtMotivazioneRAAnno.Focus()
            Return False
        End If

        If Not isLong(txtMotivazioneRAAnno.Text, False) Then
            MessageBox.Show("Anno di riferimento non valido per i requisiti", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtMotivazioneRAAnno.Focus()
            Return False
        End If

        ' Counts the detail rows whose Selezionato cell equals "S". A count of zero means nothing
        ' is selected for checking.
        If (From x As DataGridViewRow In grdMotivazioneRADettaglio.Rows Where x.Cells("Selezionato").Value = "S").Count = 0 Then
            MessageBox.Show("Selezionare almeno un requisito da verificare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            grdMotivazioneRADettaglio.Focus()
            Return False
        End If
        Return True
    End Function

    Public Sub ScaricaDatiMotivazioneRA()
        If Not grdMotivazioneRA.SelectedRows Is Nothing Then
            ' With no selected configuration, the year box and detail grid are left unchanged.
            If grdMotivazioneRA.SelectedRows.Count = 0 Then Exit Sub
            txtMotivazioneRAAnno.Text = grdMotivazioneRA.SelectedRows(0).Cells("Anno").Value.ToString
            ' Loads the requirements for the selected motivation and year, as stored for that
            ' configuration.
            grdMotivazioneRADettaglio.DataSource = ManagerMotivazioneRA.OttieniDettagli(dgvMotivazione.SelectedRows(0).Cells("IDAgevolazioneMotivazione").Value.ToString, grdMotivazioneRA.SelectedRows(0).Cells("Anno").Value.ToString)
        End If
    End Sub

    Public Sub SalvaModificaMotivazioneRA()
        Try
            ' Sends the motivation ID, the year text and the detail grid's bound data, including
            ' the user's ticks, in a single call. Any exception sets erroreSalvataggio, and its
            ' message is appended to the shown text.
            ManagerMotivazioneRA.SalvaModifica(dgvMotivazione.SelectedRows(0).Cells("IDAgevolazioneMotivazione").Value.ToString, txtMotivazioneRAAnno.Text, grdMotivazioneRADettaglio.DataSource)
        Catch ex As Exception
            erroreSalvataggio = True
            MessageBox.Show("Si è verificato un errore nel salvataggio dei requisiti associati alla motivazione" & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtMotivazioneRAAnno_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMotivazioneRAAnno.TextChanged
        ' Details reload only once the box holds four characters that parse as an integer. Typing
        ' "1", "12" and "123" does nothing, and the fourth character triggers the load. Setting
        ' the year from code in ScaricaDatiMotivazioneRA fires this too.
        If txtMotivazioneRAAnno.Text.Trim.Length = 4 And isLong(txtMotivazioneRAAnno.Text, False) Then
            grdMotivazioneRADettaglio.DataSource = ManagerMotivazioneRA.OttieniDettagli(dgvMotivazione.SelectedRows(0).Cells("IDAgevolazioneMotivazione").Value.ToString, txtMotivazioneRAAnno.Text)
        End If
    End Sub

    Private Sub txtMotivazioneRAAnno_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMotivazioneRAAnno.MouseLeave
    End Sub

    Private Sub grdMotivazioneRA_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdMotivazioneRA.SelectionChanged
        ' Both branches first call SvuotaInterfacciaMotivazioneRA, which clears the year and loads
        ' the year-less requirement list. With a selected row, ScaricaDatiMotivazioneRA then
        ' replaces it with that year's details. This needs a selected motivation, because both
        ' routines read dgvMotivazione.SelectedRows(0).
        If grdMotivazioneRA.SelectedRows.Count > 0 Then
            SvuotaInterfacciaMotivazioneRA()
            ScaricaDatiMotivazioneRA()
        Else
            SvuotaInterfacciaMotivazioneRA()
        End If
    End Sub

    Private Sub txtMotivazioneRAAnno_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMotivazioneRAAnno.Leave
        ' Checks for a duplicate year only when the box holds four characters. For Nuovo it always
        ' checks. For Modifica it checks only when the year differs from the selected
        ' configuration's year. When a configuration already exists for that motivation and year,
        ' a message is shown and the box is cleared. The later save is then stopped by the
        ' blank-year rule.
        If txtMotivazioneRAAnno.Text.Trim.Length = 4 Then
            Dim configurazioneGiaPresente As Boolean = False
            If tipoOperazioneMotivazioneRA = OperazioneRichiestaForm.Nuovo Then
                If ManagerMotivazioneRA.EsisteConfigurazione(dgvMotivazione.SelectedRows(0).Cells("IDAgevolazioneMotivazione").Value.ToString, txtMotivazioneRAAnno.Text) Then configurazioneGiaPresente = True
            ElseIf tipoOperazioneMotivazioneRA = OperazioneRichiestaForm.Modifica Then
                If txtMotivazioneRAAnno.Text.Trim <> grdMotivazioneRA.SelectedRows(0).Cells("Anno").Value.ToString Then
                    If ManagerMotivazioneRA.EsisteConfigurazione(dgvMotivazione.SelectedRows(0).Cells("IDAgevolazioneMotivazione").Value.ToString, txtMotivazioneRAAnno.Text) Then configurazioneGiaPresente = True
                End If
            End If

            If configurazioneGiaPresente Then
                MessageBox.Show("Esiste già una configurazione per l'anno di riferimento " & txtMotivazioneRAAnno.Text & " modificarla", "Attenzione", MessageBoxButtons.OK)
                txtMotivazioneRAAnno.Clear()
            End If
        End If
    End Sub

    Private Sub btnMotivReqAnnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMotivReqAnnModifica.Click
        ' The mode is set before SettaInterfacciaMotivazioneRA runs, so the year box stays
        ' disabled while editing. The loaded year and details stay as they are.
        If grdMotivazioneRA.SelectedRows.Count > 0 Then
            tipoOperazioneMotivazioneRA = OperazioneRichiestaForm.Modifica
            SettaInterfacciaMotivazioneRA(StatoForm.Modifica)
        End If
    End Sub
End Class
