''' <summary>
''' Lets the user search, create, edit and delete sectors, each having a description and a mnemonic
''' code, through a grid and two edit boxes. Cerca fills the grid from ManagerSettori, SettaGriglia
''' then formats its columns, and selecting a row copies it into the boxes through ScaricaDati.
''' SettaInterfaccia switches between browsing and editing, and Nuovo or Modifica records in
''' tipoOperazione which kind of save btnSalva_Click performs. After each save, cancel or delete,
''' the form returns to browsing and reloads the grid.
''' </summary>
Public Class frmSettori

    ''' <summary>
    ''' One instance is shared by every operation, and its Descrizione, Mnemonico and IDSettore
    ''' properties are overwritten before each save or edit.
    ''' </summary>
    Private ManagerSettori As New Settori
    Private tipoOperazione As OperazioneRichiestaForm
    ''' <summary>
    ''' While this is False, grid selection changes are ignored, so refilling the grid does not copy
    ''' rows into the edit boxes.
    ''' </summary>
    Private eventoSelezionaGrd As Boolean = False

    Sub Cerca()
        ' Nothing converts to False for a Boolean, so the flag is cleared while the grid is
        ' refilled.
        eventoSelezionaGrd = Nothing
        Try
            Fn.GrigliaRiempi(grdSettori, ManagerSettori.Ricerca(txtCercaDescrizione.Text))

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' The flag is set back even when the search fails, so selection handling resumes either
        ' way.
        eventoSelezionaGrd = True
    End Sub

    Sub SettaGriglia()
        ' Columns are reached by name, so this runs after Cerca in every caller, once the grid
        ' holds the search result.
        With grdSettori.Columns("idsettore")
            .HeaderText = "ID"
            .Width = 78
            .Visible = False
        End With
        With grdSettori.Columns("descrizione")
            .HeaderText = "Descrizione"
            .Width = 443
        End With
        With grdSettori.Columns("mnemonico")
            .HeaderText = "Mnemonico"
            .Width = 80
        End With
    End Sub

    Sub ScaricaDati()
        If grdSettori.SelectedRows.Count > 0 Then
            txtDescrizione.Text = grdSettori.SelectedRows(0).Cells("descrizione").Value.ToString
            txtMnemonico.Text = grdSettori.SelectedRows(0).Cells("mnemonico").Value.ToString
        Else
            ' With no selected row, for example after an empty search, the boxes are emptied
            ' instead of keeping old values.
            SvuotaInterfaccia()
        End If
    End Sub

    Sub SvuotaInterfaccia()
        txtDescrizione.Clear()
        txtMnemonico.Clear()
    End Sub

    Sub SettaInterfaccia(ByVal stato As StatoForm)
        With Me
            Select Case stato
                Case StatoForm.Ricerca
                    grdSettori.Enabled = True
                    btnCerca.Enabled = True
                    txtCercaDescrizione.Enabled = True
                    txtDescrizione.Enabled = False
                    txtMnemonico.Enabled = False
                    btnNuovo.Enabled = True
                    btnModifica.Enabled = True
                    btnSalva.Enabled = False
                    btnAnnulla.Enabled = False
                    btnElimina.Enabled = True
                    btnChiudi.Enabled = True
                    gbxCercaSettori.Enabled = True
                ' The grid is disabled while editing, so the row that Modifica and ControllaDati
                ' read from SelectedRows(0) stays the one being edited.
                Case StatoForm.Modifica
                    grdSettori.Enabled = False
                    btnCerca.Enabled = False
                    txtCercaDescrizione.Enabled = False
                    txtDescrizione.Enabled = True
                    txtMnemonico.Enabled = True
                    btnNuovo.Enabled = False
                    btnModifica.Enabled = False
                    btnSalva.Enabled = True
                    btnAnnulla.Enabled = True
                    btnElimina.Enabled = False
                    btnChiudi.Enabled = False
                    gbxCercaSettori.Enabled = False
            End Select
        End With
    End Sub

    Sub Salva()
        Try
            ManagerSettori.Descrizione = txtDescrizione.Text
            ManagerSettori.Mnemonico = txtMnemonico.Text
            ManagerSettori.Salva()

        Catch ex As Exception
            ' Errors are only reported here, and btnSalva_Click still resets the form and reloads
            ' the grid afterwards.
            MessageBox.Show("Si è verificato un errore nel salvataggio della tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Sub Modifica()
        Try
            ' The id comes from the grid row, not from a field, so it depends on the selection
            ' locked by the Modifica state.
            ManagerSettori.IDSettore = grdSettori.SelectedRows(0).Cells("idsettore").Value.ToString
            ManagerSettori.Descrizione = txtDescrizione.Text
            ManagerSettori.Mnemonico = txtMnemonico.Text
            ManagerSettori.Modifica()
        Catch ex As Exception
            MessageBox.Show("Si è verificato un errore nella modifica del settore", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order: description, then mnemonic, then mnemonic uniqueness. The first failure
    ''' shows a message, moves the focus and returns False.
    ''' </summary>
    Public Function ControllaDati() As Boolean
        If txtDescrizione.Text.Trim = "" Then
            MessageBox.Show("Inserire la descrizione per il settore", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDescrizione.Focus()
            Return False
        ElseIf txtMnemonico.Text.Trim = "" Then
            MessageBox.Show("Il codice mnemonico è obbligatorio", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtMnemonico.Focus()
            Return False
        Else
            Dim idsettore As String
            ' A new sector passes an empty id, while an edit passes the id of the selected row.
            idsettore = If(tipoOperazione = OperazioneRichiestaForm.Nuovo, "", grdSettori.SelectedRows(0).Cells("idsettore").Value.ToString)
            If ManagerSettori.MnemonicoUtilizzato(txtMnemonico.Text, idsettore) Then
                MessageBox.Show("Il codice mnemonico specificato risulta già utilizzato per un'altro settore", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtMnemonico.Focus()
                Return False
            Else
                Return True
            End If
        End If
    End Function

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub frmSettori_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The database connection is initialised before the first search, which needs it.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        SettaInterfaccia(StatoForm.Ricerca)
        Cerca()
        SettaGriglia()
    End Sub

    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click
        Cerca()
        ' The boxes are cleared after the search, because Cerca blocks the selection event that
        ' would otherwise refill them.
        SvuotaInterfaccia()
        SettaGriglia()
    End Sub

    Private Sub dgvAttivitaTipi_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSettori.SelectionChanged
        If eventoSelezionaGrd Then
            SvuotaInterfaccia()
            ScaricaDati()
        End If
    End Sub

    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        tipoOperazione = OperazioneRichiestaForm.Nuovo
        SettaInterfaccia(StatoForm.Modifica)
        ' The boxes are emptied only after the state change, so a new sector starts blank.
        SvuotaInterfaccia()
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        SettaInterfaccia(StatoForm.Ricerca)
        ' Reloading from the still selected row discards any unsaved typing.
        ScaricaDati()
    End Sub

    Private Sub btnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifica.Click
        ' Editing needs a selected row, because the id is read from it when saving.
        If grdSettori.SelectedRows.Count > 0 Then
            tipoOperazione = OperazioneRichiestaForm.Modifica
            SettaInterfaccia(StatoForm.Modifica)
        End If
    End Sub

    Private Sub btnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalva.Click
        If ControllaDati() Then
            ' tipoOperazione was set by the last Nuovo or Modifica click and chooses between
            ' insert and update.
            If tipoOperazione = OperazioneRichiestaForm.Nuovo Then
                Salva()
            Else
                Modifica()
            End If
            SvuotaInterfaccia()
            SettaInterfaccia(StatoForm.Ricerca)
            Cerca()
            SettaGriglia()
        End If
    End Sub

    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        If grdSettori.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                If ManagerSettori.Elimina(grdSettori.SelectedRows(0).Cells("idsettore").Value.ToString) Then
                    ' Reuses the search handler to reload the grid and clear the boxes, and only
                    ' when Elimina returns True.
                    btnCerca_Click(sender, e)
                End If
            End If
        End If
    End Sub

End Class
