' Windows Forms screen for maintaining profiles: a grid lists search results, and a detail panel
' holds the description, a startup-mask combo and two list boxes that move Funzione items between
' enabled and available. Load opens the connection, fills the combo and lists, sets search state,
' runs the search and formats the grid. Selecting a row loads that profile through ScaricaDati
' unless the selection guard is off. New and Modify switch to edit state and record which one in
' tipoOperazione. Save validates, calls Salva or Modifica on the shared ManagerProfilo, and only
' returns to search state when that call succeeded.
Imports System.Windows.Forms.ListBox

Public Class frmProfili

    ''' <summary>
    ''' One Profilo instance is reused for loading, inserting, updating and deleting, so whatever it
    ''' holds is overwritten by each of these operations.
    ''' </summary>
    Dim ManagerProfilo As New Profilo
    ''' <summary>
    ''' Set by the New and Modify buttons; the Save handler reads it to choose between insert and
    ''' update.
    ''' </summary>
    Dim tipoOperazione As OperazioneRichiestaForm
    Dim statoFormCorrente As StatoForm
    ''' <summary>
    ''' Guard for SelectionChanged: while it is False, grid selection changes do not reload the
    ''' detail panel. It starts False, so events raised before the first search completes are
    ''' ignored.
    ''' </summary>
    Dim eventoSelezioneGrd As Boolean = False
    ''' <summary>
    ''' Set by Salva and Modifica; the Save handler checks it to stay in edit state when the write
    ''' failed.
    ''' </summary>
    Dim salvataggioRiuscito As Boolean = False

    Public Sub Cerca()
        ' Turned off while the grid is refilled so each intermediate selection change does not
        ' trigger a reload. It is switched back on afterwards even if the search fails, because
        ' the exception is caught.
        eventoSelezioneGrd = False

        Try
            GrigliaRiempi(dgvElencoProfili, ManagerProfilo.Ricerca(txtCercaDescrizione.Text))
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        eventoSelezioneGrd = True
    End Sub


    ''' <summary>
    ''' Looks up columns by name, so it only works after the grid has been filled; that is why every
    ''' search call is followed by this one.
    ''' </summary>
    Public Sub SettaGriglia()
        With dgvElencoProfili.Columns("idprofilo")
            .HeaderText = "ID"
            .Width = 80
            .Visible = False
        End With

        With dgvElencoProfili.Columns("descrizione")
            .HeaderText = "Descrizione"
            .Width = 556
        End With

        dgvElencoProfili.Columns("fIDMascheraAvvio").Visible = False

    End Sub

    Public Sub ScaricaDati()
        If dgvElencoProfili.SelectedRows.Count > 0 Then
            ' Reads the id from the first cell of the first selected row and loads that profile
            ' into ManagerProfilo before the controls are filled from it.
            ManagerProfilo.Carica(dgvElencoProfili.SelectedRows(0).Cells(0).Value.ToString)
            txtDescrizione.Text = ManagerProfilo.Descrizione
            ComboSelezionaValore(cmbMascheraAvvio, ManagerProfilo.fIDMascheraAvvio)
            lstFunzioniAbilitate.Items.Clear()

            For Each f As Funzione In ManagerProfilo.FunzioniAssociate
                lstFunzioniAbilitate.Items.Add(f)
            Next

            ' Must follow the fill of the enabled list, because the available list is built by
            ' excluding whatever is already enabled.
            CaricaFunzioniDisponibili()
        Else
            ' With no row selected, the detail panel is cleared; the combo keeps its current
            ' value.
            SvuotaInterfaccia()
        End If

    End Sub

    Public Sub SvuotaInterfaccia()
        txtDescrizione.Clear()
        lstFunzioniAbilitate.Items.Clear()

        ' With the enabled list now empty, this refills the available list with every function.
        CaricaFunzioniDisponibili()
    End Sub

    Public Sub Salva()
        Try
            ' Cleared first so the saved list matches the enabled list box exactly, with nothing
            ' left over from the last profile loaded.
            ManagerProfilo.FunzioniAssociate.Clear()
            ManagerProfilo.Descrizione = txtDescrizione.Text
            ManagerProfilo.fIDMascheraAvvio = ComboOttieniValore(cmbMascheraAvvio)

            For Each objItem As Funzione In lstFunzioniAbilitate.Items
                ManagerProfilo.FunzioniAssociate.Add(objItem)
            Next


            ' Any exception, from here or from the copying above, sets the flag to False and shows
            ' a fixed message without the exception text.
            ManagerProfilo.Inserisci()
            salvataggioRiuscito = True

        Catch ex As Exception
            salvataggioRiuscito = False
            MessageBox.Show("Si è verificato un errore nel salvataggio della tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub Modifica()
        Try
            ManagerProfilo.FunzioniAssociate.Clear()

            ' If no row is selected, SelectedRows(0) throws, and the error ends up in the Catch
            ' below like any other failure.
            ManagerProfilo.IDProfilo = dgvElencoProfili.SelectedRows(0).Cells(0).Value.ToString
            ManagerProfilo.Descrizione = txtDescrizione.Text
            ManagerProfilo.fIDMascheraAvvio = ComboOttieniValore(cmbMascheraAvvio)

            For Each objItem As Funzione In lstFunzioniAbilitate.Items
                ManagerProfilo.FunzioniAssociate.Add(objItem)
            Next

            ManagerProfilo.Modfica()
            salvataggioRiuscito = True

        Catch ex As Exception
            salvataggioRiuscito = False
            MessageBox.Show("Si è verificato un errore nella modifica della tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Public Function ControllaDati() As Boolean

        ' Checks run in order and stop at the first failure, which shows a message, moves focus
        ' and leaves the function returning False. Example: a description of "  " trims to empty
        ' and is reported even when the enabled list is also empty.
        If txtDescrizione.Text.Trim = "" Then
            MessageBox.Show("Inserire la descrizione per la tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDescrizione.Focus()
        ElseIf lstFunzioniAbilitate.Items.Count = 0 Then
            MessageBox.Show("Scegliere una funzione da abilitare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Focus goes to the available list, where the user picks a function to enable.
            lstFunzioniDisabilitate.Focus()
        Else
            Return True
        End If

        Return False

    End Function

    Private Sub CaricaFunzioniDisponibili()
        Dim fSelezionata As Boolean
        Dim lstFunzioni As New List(Of Funzione)

        ' Each function from the full search is added to the available list unless its IDFunzione
        ' matches an item already enabled. Example: functions 1, 2 and 3 with 2 enabled leave 1
        ' and 3 here.
        lstFunzioniDisabilitate.Items.Clear()

        For Each objF As Funzione In Funzione.Ricerca("")
            For Each objF2 As Funzione In lstFunzioniAbilitate.Items
                If objF.IDFunzione = objF2.IDFunzione Then
                    fSelezionata = True
                    Exit For
                End If
            Next

            If Not fSelezionata Then
                lstFunzioniDisabilitate.Items.Add(objF)
            End If

            ' Reset for the next function; without it, one match would hide every function that
            ' follows.
            fSelezionata = False
        Next

    End Sub

    ''' <summary>
    ''' Edit state locks the search area and the navigation buttons and unlocks the detail panel;
    ''' search state does the reverse. Any other StatoForm value changes nothing apart from
    ''' recording the state.
    ''' </summary>
    Public Sub SettaInterfaccia(ByVal stato As StatoForm)
        statoFormCorrente = stato

        Select Case stato
            Case StatoForm.Modifica
                btnCerca.Enabled = False
                txtCercaDescrizione.Enabled = False
                txtDescrizione.Enabled = True
                gbxDettaglioProfilo.Enabled = True
                btnNuovo.Enabled = False
                btnModifica.Enabled = False
                btnSalva.Enabled = True
                btnAnnulla.Enabled = True
                btnElimina.Enabled = False
                btnChiudi.Enabled = False
                gbxCercaAttivita.Enabled = False

            Case StatoForm.Ricerca
                btnCerca.Enabled = True
                txtCercaDescrizione.Enabled = True
                txtDescrizione.Enabled = False
                btnNuovo.Enabled = True
                btnModifica.Enabled = True
                btnSalva.Enabled = False
                btnAnnulla.Enabled = False
                btnElimina.Enabled = True
                btnChiudi.Enabled = True
                gbxCercaAttivita.Enabled = True
                gbxDettaglioProfilo.Enabled = False
        End Select
    End Sub


    Private Sub frmProfili_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ormConnection As Orm.Data.OrmDb = Nothing

        ' The connection is set up before any of the data loads below.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, ormConnection)

        ' The combo is filled before any row is loaded, so ScaricaDati can select a saved startup
        ' mask in it.
        RiempiCombo()
        CaricaFunzioniDisponibili()
        SettaInterfaccia(StatoForm.Ricerca)
        Cerca()
        SettaGriglia()
    End Sub


    Sub RiempiCombo()
        Dim mm As New MascheraAvvio
        ComboRiempi(cmbMascheraAvvio, mm.Cerca, "Descrizione", "IDMascheraAvvio", True, True)
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        tipoOperazione = OperazioneRichiestaForm.Nuovo
        SettaInterfaccia(StatoForm.Modifica)
        SvuotaInterfaccia()
    End Sub

    Private Sub btnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifica.Click
        If dgvElencoProfili.SelectedRows.Count > 0 Then
            ' A profile whose id text is "0" is refused as the administrator profile, and the form
            ' stays in search state.
            If dgvElencoProfili.SelectedRows(0).Cells(0).Value.ToString = "0" Then
                MessageBox.Show("Impossibile modificare il profilo amministratore", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                tipoOperazione = OperazioneRichiestaForm.Modifica
                SettaInterfaccia(StatoForm.Modifica)
            End If
        End If
    End Sub

    Private Sub btnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalva.Click
        If ControllaDati() Then


            If tipoOperazione = OperazioneRichiestaForm.Nuovo Then
                Salva()
            Else
                Modifica()
            End If

            ' On failure the form stays in edit state with the entered data intact, so the user
            ' can correct it and retry.
            If Not salvataggioRiuscito Then Exit Sub

            SvuotaInterfaccia()
            SettaInterfaccia(StatoForm.Ricerca)
            ' Cerca turns the selection guard back on, so later row clicks reload the detail
            ' again.
            Cerca()
            SettaGriglia()
        End If
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        SettaInterfaccia(StatoForm.Ricerca)
        ' Discards the edits by reloading the detail from the selected row, or clears the panel if
        ' no row is selected.
        ScaricaDati()
    End Sub

    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        If dgvElencoProfili.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Try
                    ' Deletes by the id in the first cell, then refreshes and reformats the grid;
                    ' on error the exception text is shown and the grid is left unchanged.
                    ManagerProfilo.Elimina(dgvElencoProfili.SelectedRows(0).Cells(0).Value.ToString)
                    Cerca()
                    SettaGriglia()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If
        End If

    End Sub

    Private Sub btnAbilita_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbilita.Click
        Dim lstFunzioni As New List(Of Funzione)

        ' Moved items are collected first and removed only after the loop, because removing them
        ' from Items while enumerating SelectedItems would change the collection being iterated.
        For Each f As Funzione In lstFunzioniDisabilitate.SelectedItems
            lstFunzioniAbilitate.Items.Add(f)
            lstFunzioni.Add(f)
        Next

        For Each objF As Funzione In lstFunzioni
            lstFunzioniDisabilitate.Items.Remove(objF)
        Next

    End Sub

    Private Sub btnDisabilita_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisabilita.Click
        Dim lstFunzioni As New List(Of Funzione)

        ' Same two-pass move as enabling, but in the opposite direction.
        For Each f As Funzione In lstFunzioniAbilitate.SelectedItems
            lstFunzioniDisabilitate.Items.Add(f)
            lstFunzioni.Add(f)
        Next

        For Each objF As Funzione In lstFunzioni
            lstFunzioniAbilitate.Items.Remove(objF)
        Next
    End Sub

    Private Sub dgvElencoProfili_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvElencoProfili.SelectionChanged
        If eventoSelezioneGrd Then ScaricaDati()
    End Sub

    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click
        Cerca()
        ' Cerca does not reload the detail while the guard is off, so clearing here keeps the
        ' panel from showing the profile loaded before the new search.
        SvuotaInterfaccia()
        SettaGriglia()
    End Sub
End Class
