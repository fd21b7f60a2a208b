' Provides the window for searching, viewing, creating, editing and deleting user accounts, with
' each action limited by the current profile's GestioneUtenti permission and the current user's
' Amministratore flag. The crud toolbar raises new, edit, save, cancel and delete events. Their
' handlers switch control states with SettaInterfaccia, fill the fields from the selected grid row
' with ScaricaDati, or write the fields back through one shared Utente instance. After a
' successful save or delete, the grid is refilled with Cerca and then relabelled with
' SettaGriglia, and the two must run in that order. Two flags link the steps: one mutes the grid's
' selection handler during a refill, the other carries the outcome of the last save.
Imports System.Windows.Forms

Public Class frmUtente
    ''' <summary>
    ''' The single Utente object used by every path here: loading the selected row, saving,
    ''' modifying, the username check, the administrator check and deletion.
    ''' </summary>
    Dim ManagerUtenti As New Utente
    Dim ManagerProfilo As New Profilo
    ''' <summary>
    ''' Kept False while Cerca refills the grid, so the selection changes raised by the refill don't
    ''' run ScaricaDati on each intermediate row. It starts False, so no selection is loaded before
    ''' the first search.
    ''' </summary>
    Dim eventoSelezionaGrd As Boolean = False
    ''' <summary>
    ''' Reset to True by the save handler before Salva or Modifica runs; either method sets it False
    ''' when its save throws, and the handler reads it right after.
    ''' </summary>
    Dim esitoOperazione As Boolean = True
    ''' <summary>
    ''' Without GestioneUtenti only the new and delete buttons are hidden; editing stays available,
    ''' and Cerca then limits the grid to the user's own record.
    ''' </summary>
    Public Sub InizializzaPermessi()
        If Not Sicurezza.ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.GestioneUtenti) Then
            crud.btnNuovo.Visible = False
            crud.btnElimina.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Fills the profile combo with every profile (empty filter), showing descrizione and storing
    ''' idprofilo as the value that ComboOttieniValore returns in ControllaDati and Salva.
    ''' </summary>
    Public Sub CaricaProfili()
        ComboRiempi(cmbProfilo, ManagerProfilo.Ricerca(""), "descrizione", "idprofilo", True, True)
    End Sub

    ''' <summary>
    ''' Users with GestioneUtenti get a filtered search on the four search boxes across all user
    ''' types; others see only their own row, found by their IDUtente. The flag is set back to True
    ''' after the Try, so it is restored even when the search fails.
    ''' </summary>
    Public Sub Cerca()
        eventoSelezionaGrd = False
        Try
            If Sicurezza.ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.GestioneUtenti) Then
                GrigliaRiempi(dgvAnagrafiche, ManagerUtenti.Ricerca(txtCercaDenominazione.Text, txtCercaCodiceFiscale.Text, _
                                                                    txtCercaCognome.Text, txtCercaNome.Text, Utente.TipoUtentiVisualizzati.Tutti))
            Else
                GrigliaRiempi(dgvAnagrafiche, ManagerUtenti.RicercaSingolo(Sicurezza.UtenteInformazioni.IDUtente))
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        eventoSelezionaGrd = True
    End Sub

    ''' <summary>
    ''' Assumes the search returns at least ten columns in this order; column 0 holds the user id,
    ''' which is hidden but still read through Cells(0) by Modifica and the delete and edit
    ''' handlers.
    ''' </summary>
    Public Sub SettaGriglia()
        With dgvAnagrafiche.Columns(0)
            .HeaderText = "ID"
            .Width = 78
            .Visible = False
        End With
        With dgvAnagrafiche.Columns(1)
            .HeaderText = "Codice Fiscale"
            .Width = 100
        End With
        With dgvAnagrafiche.Columns(2)
            .HeaderText = "Denominazione"
            .Width = 100
        End With
        With dgvAnagrafiche.Columns(3)
            .HeaderText = "Cognome"
            .Width = 100
        End With
        With dgvAnagrafiche.Columns(4)
            .HeaderText = "Nome"
            .Width = 100
        End With
        With dgvAnagrafiche.Columns(5)
            .HeaderText = "Indirizzo"
            .Width = 100
        End With
        With dgvAnagrafiche.Columns(6)
            .HeaderText = "Comune"
            .Width = 100
        End With
        With dgvAnagrafiche.Columns(7)
            .HeaderText = "Provincia"
            .Width = 100
        End With
        With dgvAnagrafiche.Columns(8)
            .HeaderText = "CAP"
            .Width = 100
        End With
        With dgvAnagrafiche.Columns(9)
            .HeaderText = "Ruolo"
            .Width = 100
        End With
    End Sub

    ''' <summary>
    ''' Reloads the user by the id in the selected row and copies each property into its control.
    ''' The password goes into both boxes, so an edit that leaves them untouched still passes the
    ''' match check in ControllaDati.
    ''' </summary>
    Public Sub ScaricaDati()
        If dgvAnagrafiche.SelectedRows.Count > 0 Then
            With ManagerUtenti
                .Carica(dgvAnagrafiche.SelectedRows(0).Cells("idutente").Value.ToString)
                ComboSelezionaValore(cmbProfilo, .Ruolo)
                txtDenominazione.Text = .Denominazione
                txtCodiceFiscale.Text = .CodiceFiscale
                txtPartitaIva.Text = .PartitaIVA
                txtNome.Text = .Nome
                txtCognome.Text = .Cognome
                txtIndirizzo.Text = .Indirizzo
                cntComune.SettaIdComune(.Comune)
                ' A position of "I" checks Interno and "E" checks Esterno; any other value leaves
                ' both radio buttons unchecked.
                rdbInterno.Checked = (.PosizioneResponsabile = "I")
                rdbEsterno.Checked = (.PosizioneResponsabile = "E")
                txtUfficioAppartenenza.Text = .UfficioAppartenenza
                txtUsername.Text = .Username
                txtPassword.Text = .Password
                txtConfermaPassword.Text = .Password
                ComboSelezionaValore(cmbSettoreDefault, .SettoreDefault)
                cbxBloccato.Checked = .Bloccato
                cbxPredefinitoAccertamenti.Checked = .PredefinitoAccertamento
            End With
        Else
            SvuotaInterfaccia()
        End If
    End Sub

    ''' <summary>
    ''' Defaults the position to Interno, which Salva and Modifica save as "I" unless Esterno is
    ''' checked.
    ''' </summary>
    Public Sub SvuotaInterfaccia()
        cmbProfilo.SelectedIndex = -1
        cmbSettoreDefault.SelectedIndex = -1
        txtDenominazione.Clear()
        txtCodiceFiscale.Clear()
        txtPartitaIva.Clear()
        txtNome.Clear()
        txtCognome.Clear()
        txtIndirizzo.Clear()
        cntComune.Svuota()
        rdbInterno.Checked = True
        rdbEsterno.Checked = False
        txtUfficioAppartenenza.Clear()
        txtUsername.Clear()
        txtPassword.Clear()
        txtConfermaPassword.Clear()
        cbxBloccato.Checked = False
        cbxPredefinitoAccertamenti.Checked = False
    End Sub

    ''' <summary>
    ''' Read-only fields with search enabled in Ricerca; editable fields with search disabled in
    ''' Nuovo and Modifica. Any other operation value leaves every control as it was.
    ''' </summary>
    Public Sub SettaInterfaccia()
        Select Case crud.OperazioneRichiesta 'manipolo l'interfaccia
            Case OperazioneRichiestaForm.Ricerca
                txtDenominazione.Enabled = False
                txtCodiceFiscale.Enabled = False
                txtPartitaIva.Enabled = False
                txtNome.Enabled = False
                txtCognome.Enabled = False
                txtIndirizzo.Enabled = False
                cntComune.Enabled = False
                rdbInterno.Enabled = False
                rdbEsterno.Enabled = False
                txtUfficioAppartenenza.Enabled = False
                cmbSettoreDefault.Enabled = False
                cmbProfilo.Enabled = False
                txtUsername.Enabled = False
                txtPassword.Enabled = False
                txtConfermaPassword.Enabled = False
                cbxBloccato.Enabled = False
                cbxPredefinitoAccertamenti.Enabled = False
                btnCerca.Enabled = True
                gbxCercaUtenti.Enabled = True
            Case OperazioneRichiestaForm.Nuovo, OperazioneRichiestaForm.Modifica
                txtDenominazione.Enabled = True
                txtCodiceFiscale.Enabled = True
                txtPartitaIva.Enabled = True
                txtNome.Enabled = True
                txtCognome.Enabled = True
                txtIndirizzo.Enabled = True
                cntComune.Enabled = True
                txtUfficioAppartenenza.Enabled = True
                ' Only users with GestioneUtenti can change profile, blocked state, default
                ' sector, the accertamenti default and position; others can edit only the personal
                ' data fields.
                If Sicurezza.ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.GestioneUtenti) Then
                    ' AndAlso keeps Cells from being read when nothing is selected. For example, a
                    ' Modifica on the row whose idutente is "0" locks profile, blocked state and
                    ' sector, while a Nuovo with that same row selected leaves them enabled.
                    If dgvAnagrafiche.SelectedRows.Count > 0 AndAlso dgvAnagrafiche.SelectedRows(0).Cells("idutente").Value.ToString = "0" And _
                    crud.OperazioneRichiesta = OperazioneRichiestaForm.Modifica Then
                        cmbProfilo.Enabled = False
                        cbxBloccato.Enabled = False
                        cmbSettoreDefault.Enabled = False
                    Else
                        cbxBloccato.Enabled = True
                        cmbProfilo.Enabled = True
                        cmbSettoreDefault.Enabled = True
                    End If
                    cbxPredefinitoAccertamenti.Enabled = True
                    rdbInterno.Enabled = True
                    rdbEsterno.Enabled = True
                Else
                    cmbProfilo.Enabled = False
                    cmbSettoreDefault.Enabled = False
                    cbxBloccato.Enabled = False
                    cbxPredefinitoAccertamenti.Enabled = False
                    rdbInterno.Enabled = False
                    rdbEsterno.Enabled = False
                End If

                ' Username and password are editable only for a new user; during Modifica they
                ' keep the values ScaricaDati loaded, and those values are written back unchanged.
                If crud.OperazioneRichiesta = OperazioneRichiestaForm.Nuovo Then
                    txtUsername.Enabled = True
                    txtPassword.Enabled = True
                    txtConfermaPassword.Enabled = True
                Else
                    txtUsername.Enabled = False
                    txtPassword.Enabled = False
                    txtConfermaPassword.Enabled = False
                End If
                btnCerca.Enabled = False
                gbxCercaUtenti.Enabled = False
        End Select
    End Sub

    ''' <summary>
    ''' Copies every field into ManagerUtenti and inserts it. The position is "I" when Interno is
    ''' checked, otherwise "E". A failure is not rethrown: it shows a message and sets
    ''' esitoOperazione so the save handler can report it.
    ''' </summary>
    Public Sub Salva()
        'salvo l'utente
        Try
            With ManagerUtenti
                .CodiceFiscale = txtCodiceFiscale.Text
                .Cognome = txtCognome.Text
                .Comune = cntComune.IDComuneSelezionato
                .Denominazione = txtDenominazione.Text
                .Indirizzo = txtIndirizzo.Text
                .Nome = txtNome.Text
                .PartitaIVA = txtPartitaIva.Text
                .Password = txtPassword.Text
                .PosizioneResponsabile = If(rdbInterno.Checked, "I", "E")
                .Ruolo = ComboOttieniValore(cmbProfilo)
                .UfficioAppartenenza = txtUfficioAppartenenza.Text
                .Username = txtUsername.Text
                .Bloccato = cbxBloccato.Checked
                .PredefinitoAccertamento = cbxPredefinitoAccertamenti.Checked
                .SettoreDefault = ComboOttieniValore(cmbSettoreDefault)
                .Salva()
            End With
        Catch ex As Exception
            MessageBox.Show("Si è verificato un errore nel salvataggio della tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
            esitoOperazione = False
        End Try
    End Sub

    ''' <summary>
    ''' Same copy as Salva, but first takes IDUtente from hidden column 0 of the selected row and
    ''' calls Modifica. With no row selected, that indexing throws and is handled like a failed
    ''' save.
    ''' </summary>
    Public Sub Modifica()
        'salvo l'utente
        Try
            With ManagerUtenti
                .IDUtente = dgvAnagrafiche.SelectedRows(0).Cells(0).Value.ToString
                .CodiceFiscale = txtCodiceFiscale.Text
                .Cognome = txtCognome.Text
                .Comune = cntComune.IDComuneSelezionato
                .Denominazione = txtDenominazione.Text
                .Indirizzo = txtIndirizzo.Text
                .Nome = txtNome.Text
                .PartitaIVA = txtPartitaIva.Text
                .Password = txtPassword.Text
                .PosizioneResponsabile = If(rdbInterno.Checked, "I", "E")
                .Ruolo = ComboOttieniValore(cmbProfilo)
                .UfficioAppartenenza = txtUfficioAppartenenza.Text
                .Username = txtUsername.Text
                .Bloccato = cbxBloccato.Checked
                .PredefinitoAccertamento = cbxPredefinitoAccertamenti.Checked
                .SettoreDefault = ComboOttieniValore(cmbSettoreDefault)
                .Modifica()
            End With
        Catch ex As Exception
            MessageBox.Show("Si è verificato un errore nella modifica della tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
            esitoOperazione = False
        End Try
    End Sub

    ''' <summary>
    ''' Runs the checks in order, and the first one that fails shows its message, focuses the
    ''' offending control and returns False. Emptiness is tested on trimmed text but the two
    ''' passwords are compared untrimmed, so "abc " against "abc" fails the match check.
    ''' </summary>
    Public Function ControllaDati() As Boolean
        If ComboOttieniValore(cmbProfilo) = "" Then
            MessageBox.Show("Selezionare un ruolo per l'utente", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbProfilo.Focus()
        ElseIf (ComboOttieniValore(cmbProfilo) = "0") And Not Sicurezza.UtenteInformazioni.Amministratore Then
            MessageBox.Show("Impossibile creare un utente di tipo amministratore", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbProfilo.Focus()
        ElseIf txtUsername.Text.Trim = "" Then
            MessageBox.Show("Inserire un Username", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtUsername.Focus()
        ElseIf (ManagerUtenti.ControllaUsernameEsiste(txtUsername.Text.Trim) And crud.OperazioneRichiesta = OperazioneRichiestaForm.Nuovo) Then
            MessageBox.Show("Utente " & txtUsername.Text.Trim & " esistente, specificare un altro username", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtUsername.Focus()
        ElseIf txtPassword.Text.Trim = "" Then
            MessageBox.Show("Inserire una password", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPassword.Focus()
        ElseIf txtConfermaPassword.Text.Trim = "" Then
            MessageBox.Show("Inserire una password di conferma", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtConfermaPassword.Focus()
        ElseIf txtConfermaPassword.Text <> txtPassword.Text Then
            MessageBox.Show("La password e la password di conferma devono corrispondere", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtConfermaPassword.Focus()
        Else
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Also called directly by the delete handler to refresh the grid; the fields are cleared
    ''' because the new grid selection is not loaded into them here.
    ''' </summary>
    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click
        Try
            Cerca()
            SettaGriglia()
            SvuotaInterfaccia()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' The database connection is opened first because every later step queries it. Permissions are
    ''' set before SettaInterfaccia and the search, and SettaGriglia follows Cerca because the
    ''' columns exist only once the grid is filled.
    ''' </summary>
    Private Sub frmUtenti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
            CaricaProfili()
            CaricaCombo()
            InizializzaPermessi()
            CaricaProfili()
            SettaInterfaccia()
            Cerca()
            SettaGriglia()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the default-sector combo from every sector (empty filter), with idsettore as the value
    ''' that Salva and Modifica store.
    ''' </summary>
    Public Sub CaricaCombo()
        Dim settori As New Settori
        ComboRiempi(cmbSettoreDefault, settori.Ricerca(""), "descrizione", "idsettore", True, True)
    End Sub
    ''' <summary>
    ''' Clears before loading, so if the selection becomes empty the fields stay blank because
    ''' ScaricaDati clears them too.
    ''' </summary>
    Private Sub dgvAnagrafiche_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvAnagrafiche.SelectionChanged
        If eventoSelezionaGrd Then
            SvuotaInterfaccia()
            ScaricaDati()
        End If
    End Sub

    ''' <summary>
    ''' One handler for all edit and search boxes: entering a box selects its text so typing
    ''' replaces it.
    ''' </summary>
    Private Sub txtDenominazione_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDenominazione.Enter, txtCodiceFiscale.Enter, _
                                                        txtNome.Enter, txtCognome.Enter, _
                                                        txtIndirizzo.Enter, txtPartitaIva.Enter, _
                                                        txtUfficioAppartenenza.Enter, txtCercaNome.Enter, _
                                                        txtCercaCognome.Enter, txtCercaCodiceFiscale.Enter, _
                                                        txtCercaDenominazione.Enter, txtUsername.Enter, _
                                                        txtPassword.Enter, txtConfermaPassword.Enter

        ' The cast holds because every event listed above comes from a TextBox.
        CType(sender, TextBox).SelectAll()

    End Sub

    ''' <summary>
    ''' Discards pending edits by restoring the control states and reloading the selected row from
    ''' the database.
    ''' </summary>
    Private Sub crud_OnCancelCommand(ByRef result As Boolean) Handles crud.OnCancelCommand
        SettaInterfaccia()
        ScaricaDati()
    End Sub

    ''' <summary>
    ''' Needs a selected row and a Yes answer. It refuses to delete the current user's own account,
    ''' comparing the cell text with IDUtente, and refuses an administrator target unless the
    ''' current user is Amministratore. The grid is refreshed only when Elimina returns True.
    ''' </summary>
    Private Sub crud_OnDeleteCommand(ByRef result As Boolean) Handles crud.OnDeleteCommand
        If dgvAnagrafiche.SelectedRows.Count > 0 AndAlso _
            MessageBox.Show("Eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                If dgvAnagrafiche.SelectedRows(0).Cells(0).Value.ToString = Sicurezza.UtenteInformazioni.IDUtente Then
                    MessageBox.Show("Impossibile eliminare il proprio account", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf ManagerUtenti.EAmministratore(dgvAnagrafiche.SelectedRows(0).Cells(0).Value.ToString) And Not Sicurezza.UtenteInformazioni.Amministratore Then
                    MessageBox.Show("Impossibile eliminare un utente amministratore", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf ManagerUtenti.Elimina(dgvAnagrafiche.SelectedRows(0).Cells(0).Value.ToString) Then
                    btnCerca_Click(btnCerca, New System.EventArgs())
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets result to False and stops when a non-administrator targets an administrator. With no
    ''' row selected nothing happens and result is left untouched.
    ''' </summary>
    Private Sub crud_OnEditCommand(ByRef result As Boolean) Handles crud.OnEditCommand
        If dgvAnagrafiche.SelectedRows.Count > 0 Then
            If ManagerUtenti.EAmministratore(dgvAnagrafiche.SelectedRows(0).Cells(0).Value.ToString) And Not Sicurezza.UtenteInformazioni.Amministratore Then
                MessageBox.Show("Impossibile modificare un utente amministratore", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                result = False
                Exit Sub
            End If
            SettaInterfaccia()
            txtDenominazione.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enables the fields first and then clears them, so the new record starts with position
    ''' Interno and no profile or sector.
    ''' </summary>
    Private Sub crud_OnNewCommand(ByRef result As Boolean) Handles crud.OnNewCommand
        SettaInterfaccia()
        SvuotaInterfaccia()
        txtDenominazione.Focus()
    End Sub

    ''' <summary>
    ''' Validation failures and save errors both set result to False and skip the refresh. The
    ''' choice between insert and update uses OldOperazioneRichiesta, the operation active before
    ''' the save was requested.
    ''' </summary>
    Private Sub crud_OnSaveCommand(ByRef result As Boolean) Handles crud.OnSaveCommand
        If Not ControllaDati() Then
            result = False
            Exit Sub
        End If
        esitoOperazione = True
        If crud.OldOperazioneRichiesta = OperazioneRichiestaForm.Nuovo Then
            Salva()
        Else
            Modifica()
        End If
        If Not esitoOperazione Then
            result = False
            Exit Sub
        End If
        ' Credential synchronisation runs only after a successful insert or update, before the
        ' form returns to search mode.
        Utente.SincronizzaCredenzialiProdotti()
        SvuotaInterfaccia()
        SettaInterfaccia()
        Cerca()
        SettaGriglia()
    End Sub

    ''' <summary>
    ''' Triggers the same credential synchronisation on demand and appends the exception text to the
    ''' warning.
    ''' </summary>
    Private Sub btnAggiorna_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiorna.Click
        Try
            Utente.SincronizzaCredenzialiProdotti()
        Catch ex As Exception
            MessageBox.Show("Errore durante l'aggiornamento" & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
End Class
