''' <summary>
''' Lets the user search, add, edit and delete progress states through one shared AttivitaStato
''' manager, listing them in a grid with a description box for details. SettaInterfaccia switches
''' between two modes. In search mode the grid and search controls are live. In edit mode only the
''' description and Save/Cancel work, so the grid selection stays fixed while editing.
''' tipoOperazione is set by the New or Edit button and read by Save to choose between Salva and
''' Modifica. After a save, the form returns to search mode and reloads the grid.
''' </summary>
Public Class frmStatiAvanzamento
    Inherits GallarexForm

    Dim ManagerStatiAvanzamento As New AttivitaStato
    Dim tipoOperazione As OperazioneRichiestaForm

#Region "Procedure personalizzate"
    Public Sub Cerca()
        ' The grid is rebound to the result of Ricerca on the search text. If that call throws,
        ' the message is shown and the grid keeps its previous rows.
        Try
            '... Cerco gli stati di avanzamento
            Me.dgvStatiAvanzamento.DataSource = ManagerStatiAvanzamento.Ricerca(Me.txtCercaDescrizione.Text, "0")
        Catch ex As Exception
            '.. Mostro l'errore
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    Public Sub SettaGriglia()
        ' Assumes the grid already has at least two columns, which exist only after Cerca has
        ' bound a data source.
        With Me.dgvStatiAvanzamento
            '... Setto le colonne
            With .Columns.Item(0)
                .HeaderText = "ID"
                .Width = 80
            End With
            With .Columns.Item(1)
                .HeaderText = "Descrizione"
                .Width = 445
            End With

        End With
    End Sub
    ''' <summary>
    ''' Reads column 1 of the first selected row, so callers must first check that a row is
    ''' selected.
    ''' </summary>
    Public Sub ScaricaDati()
        '... Visualizzo i dati dell'elemento selezionato
        Me.txtDescrizione.Text = Me.dgvStatiAvanzamento.SelectedRows(0).Cells(1).Value.ToString

    End Sub
    Public Sub SvuotaInterfaccia()
        '.. Svuoto l'interfaccia
        txtDescrizione.Clear()
    End Sub
    Public Sub SettaInterfaccia(ByVal stato As StatoForm)


        ' The two cases set each control to opposite states. Any other StatoForm value leaves
        ' every control unchanged.
        Select Case stato
            Case StatoForm.Ricerca
                '.. Imposto lo stato dell'interfaccia su ricerca
                Me.dgvStatiAvanzamento.Enabled = True
                Me.btnCerca.Enabled = True
                Me.txtCercaDescrizione.Enabled = True

                Me.txtDescrizione.Enabled = False

                Me.btnNuovo.Enabled = True
                Me.btnModifica.Enabled = True
                Me.btnSalva.Enabled = False
                Me.btnAnnulla.Enabled = False
                Me.btnElimina.Enabled = True
                Me.btnChiudi.Enabled = True

                Me.gbxCercaAttivita.Enabled = True

            Case StatoForm.Modifica
                '.. Imposto lo stato dell'interfaccia su modifica

                Me.dgvStatiAvanzamento.Enabled = False
                Me.btnCerca.Enabled = False
                Me.txtCercaDescrizione.Enabled = False

                Me.txtDescrizione.Enabled = True

                Me.btnNuovo.Enabled = False
                Me.btnModifica.Enabled = False
                Me.btnSalva.Enabled = True
                Me.btnAnnulla.Enabled = True
                Me.btnElimina.Enabled = False
                Me.btnChiudi.Enabled = False

                Me.gbxCercaAttivita.Enabled = False

        End Select

    End Sub
    Public Sub Salva()
        '... Salvo le modifiche
        Try
            ' Only the description is assigned and no ID is set here, unlike Modifica.
            Me.ManagerStatiAvanzamento.Descrizione = Me.txtDescrizione.Text

            Me.ManagerStatiAvanzamento.Salva()

        Catch ex As Exception
            ' Errors end up only in this message. btnSalva_Click still resets the form and
            ' searches again afterwards.
            MessageBox.Show("Si è verificato un errore nel salvataggio della tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Sub Modifica()
        '.. Modiﬁco lo stato di avanzamento
        Try
            ' The ID is taken as text from column 0 of the selected row. The grid is disabled in
            ' edit mode, so this is the row selected when editing began.
            Me.ManagerStatiAvanzamento.IDStatoAvanzamento = Me.dgvStatiAvanzamento.SelectedRows(0).Cells(0).Value.ToString
            Me.ManagerStatiAvanzamento.Descrizione = Me.txtDescrizione.Text


            Me.ManagerStatiAvanzamento.Modifica()

        Catch ex As Exception
            MessageBox.Show("Si è verificato un errore nella modifica della tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Public Function ControllaDati() As Boolean
        '.. Controllo i valori inseriti, mostro i messaggi di errore o avvertimento e, se i dati sono corretti, ritorno 'true'

        If Me.txtDescrizione.Text.Trim = "" Then
            'La descrizione della tipologia di attivit e’ obbligatoria
            MessageBox.Show("Inserire la descrizione per la tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            'sono andato bene , in tutto il resto !!
            Return True
        End If

        Return False
    End Function
#End Region

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub
#Region "Eventi"
    Private Sub frmAttivitaTipi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim x As Orm.Data.OrmDb = Nothing

        ' The connection is set up before Cerca, because Cerca queries through the manager.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, x)

        Me.SettaInterfaccia(StatoForm.Ricerca)

        Me.Cerca()

        ' If the first search failed, the grid has no columns and formatting them would fail, so
        ' it is skipped.
        If Me.dgvStatiAvanzamento.Columns.Count >= 2 Then
            Me.SettaGriglia()
        End If

    End Sub

    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click
        Me.Cerca()
        ' Clears the description even if rebinding the grid left a row selected and filled it.
        Me.SvuotaInterfaccia()
    End Sub

    Private Sub dgvAttivitaTipi_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvStatiAvanzamento.SelectionChanged
        '... Controllo se devo scaricare i dati
        If Me.dgvStatiAvanzamento.SelectedRows.Count > 0 Then
            ' Clearing first means a failure in ScaricaDati leaves the box empty rather than
            ' showing stale text.
            Me.SvuotaInterfaccia()
            Me.ScaricaDati()
        Else
            Me.SvuotaInterfaccia()
        End If
    End Sub

    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        Me.tipoOperazione = OperazioneRichiestaForm.Nuovo
        Me.SettaInterfaccia(StatoForm.Modifica)
        ' The form switches to edit mode and then empties the box, so a new state starts with no
        ' description.
        Me.SvuotaInterfaccia()
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        Me.SettaInterfaccia(StatoForm.Ricerca)
        ' Refills the box from the selected row, which throws away any unsaved text.
        If Me.dgvStatiAvanzamento.SelectedRows.Count > 0 Then
            Me.ScaricaDati()
        Else
            Me.SvuotaInterfaccia()
        End If
    End Sub

    Private Sub btnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifica.Click
        ' Without a selected row there is nothing for Modifica to read its ID from, so the form
        ' stays in search mode.
        If Me.dgvStatiAvanzamento.SelectedRows.Count > 0 Then
            Me.tipoOperazione = OperazioneRichiestaForm.Modifica
            Me.SettaInterfaccia(StatoForm.Modifica)
        End If
    End Sub

    Private Sub btnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalva.Click
        If Me.ControllaDati Then
            If Me.tipoOperazione = OperazioneRichiestaForm.Nuovo Then
                Me.Salva()
            Else
                Me.Modifica()
            End If
            ' The form resets and reloads even if the save failed and only showed a message.
            SvuotaInterfaccia()
            SettaInterfaccia(StatoForm.Ricerca)
            Cerca()
        End If
    End Sub

    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        ' Because of AndAlso, the confirmation dialog is shown only when a row is selected.
        If Me.dgvStatiAvanzamento.SelectedRows.Count > 0 AndAlso MessageBox.Show("Eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' The grid is refreshed only when Elimina returns True.
            If Me.ManagerStatiAvanzamento.Elimina(Me.dgvStatiAvanzamento.SelectedRows(0).Cells(0).Value.ToString) Then Me.Cerca()
        End If
    End Sub
#End Region

End Class
