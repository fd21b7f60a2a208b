' Maintains the Stato records in a grid and lets the user create, edit and delete them through the
' crud control's command events. Each handler works on the row selected in grdStati and reads that
' record by its IDStato into the description box and the default checkbox. After a save or delete,
' Cerca requeries the grid so it matches the database. Which controls are usable follows
' crud.OperazioneRichiesta: in search mode the grid is active and the edit fields are locked, and
' in new or edit mode it is the reverse. Handlers refuse a command by setting result to False.
Imports GALLAREX.UIElement
Imports GALLAREX.Model.Moduli
Imports Orm.Data
Imports GALLAREX.Model.Moduli.Accertamenti


Namespace Forms.Moduli.Accertamenti
Public Class frmStati

    ''' <summary>
    ''' The connection must be opened before Cerca, because Cerca builds its Stato object on DB.
    ''' </summary>
    Private Sub frmStati_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        RiempiCombo()
        AbilitaComandiOggetti()
        Cerca()
    End Sub

    ''' <summary>
    ''' Cancelling throws away the typed values by reloading the selected row from the database,
    ''' then sets the controls for whatever mode crud now reports.
    ''' </summary>
    Private Sub crud_OnCancelCommand(ByRef result As Boolean) Handles crud.OnCancelCommand
        SvuotaDati()
        ScaricaDati()
        AbilitaComandiOggetti()
    End Sub

    ''' <summary>
    ''' Refuses with result False when nothing is selected, when the user declines, or when the
    ''' IDStato is still referenced, and in each case nothing is deleted.
    ''' </summary>
    Private Sub crud_OnDeleteCommand(ByRef result As Boolean) Handles crud.OnDeleteCommand
        If grdStati.SelectedRows.Count = 0 Then
            MessageBox.Show("Nessun elemento selezionato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            result = False
            Exit Sub
        End If
        If MessageBox.Show("Sicuro di voler eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            result = False
            Exit Sub
        End If

        ' verifica che non sia utilizzato su accertamenti
        If DB.IntegrityByField("fIDStato", "accertamenti", grdStati.SelectedRows(0).Cells("IDStato").Value) Then
            MessageBox.Show("Impossibile eliminare, il valore è utilizzato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            result = False
            Exit Sub
        End If

        ' The record is loaded through a key-only Stato template so that Delete acts on a real
        ' row, and SaveChanges writes the deletion.
        Dim new_movimento As New Stato(DB, Nothing, Nothing)
        new_movimento.GetFromDatabase(New Stato(Nothing, Nothing, Nothing) With {.IDStato = grdStati.SelectedRows(0).Cells("IDStato").Value}, False)
        new_movimento.Delete(False)
        new_movimento.SaveChanges(False)
        Cerca()
    End Sub

    Private Sub crud_OnEditCommand(ByRef result As Boolean) Handles crud.OnEditCommand
        If grdStati.SelectedRows.Count = 0 Then
            MessageBox.Show("Nessun elemento selezionato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            result = False
            Exit Sub
        End If
        ' Fields are not reloaded here, because the selection handler has already filled them for
        ' the selected row.
        AbilitaComandiOggetti()
        txtDescrizione.Focus()
    End Sub

    Private Sub crud_OnNewCommand(ByRef result As Boolean) Handles crud.OnNewCommand
        SvuotaDati()
        AbilitaComandiOggetti()
        txtDescrizione.Focus()
    End Sub

    Private Sub crud_OnSaveCommand(ByRef result As Boolean) Handles crud.OnSaveCommand
        If Not ValidaDati() Then
            result = False
            Exit Sub
        End If

        Dim new_movimento As New Stato(DB, Nothing, Nothing)
        ' In edit mode the existing row is loaded first so that SaveChanges updates it, while in
        ' new mode the fresh Stato is saved without a loaded row.
        If crud.OldOperazioneRichiesta = OperazioneRichiestaForm.Modifica Then
            new_movimento.GetFromDatabase(New Stato(Nothing, Nothing, Nothing) With {.IDStato = grdStati.SelectedRows(0).Cells("IDStato").Value}, False)
        End If
        new_movimento.DescrizioneStato = txtDescrizione.Text
        ' Predefinito is stored as an integer flag: checked gives 1 and unchecked gives 0.
        new_movimento.Predefinito = If(chkPredefinito.Checked, 1, 0)
        new_movimento.SaveChanges(False)
        Cerca()
        ' After the requery, the saved row is selected again using the IDStato that new_movimento
        ' holds after SaveChanges.
        GrigliaSelezionaValore(grdStati, "IDStato", new_movimento.IDStato.Value)
        AbilitaComandiOggetti()
    End Sub

    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click
        Cerca()
    End Sub

    Private Sub btnSvuotaFiltri_Click(sender As System.Object, e As System.EventArgs) Handles btnSvuotaFiltri.Click
        txtFiltroDescrizione.Clear()
    End Sub

    ''' <summary>
    ''' Every selection change clears the fields and then fills them from the newly selected row.
    ''' </summary>
    Private Sub grdMotivazioni_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdStati.SelectionChanged
        SvuotaDati()
        ScaricaDati()
    End Sub

    Function ValidaDati() As Boolean
        ' Trim makes a blank or whitespace-only description fail validation.
        If txtDescrizione.Text.Trim = "" Then
            MessageBox.Show("Inserire una descrizione valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDescrizione.Focus()
            Return False
        End If

        Return True
    End Function


    Sub RiempiCombo()
    End Sub

    ''' <summary>
    ''' Any mode not listed here leaves each control's Enabled state unchanged.
    ''' </summary>
    Sub AbilitaComandiOggetti()
        Select Case crud.OperazioneRichiesta
            Case OperazioneRichiestaForm.Ricerca
                btnCerca.Enabled = True
                grdStati.Enabled = True
                txtDescrizione.Enabled = False
                chkPredefinito.Enabled = False
            Case OperazioneRichiestaForm.Nuovo, OperazioneRichiestaForm.Modifica
                btnCerca.Enabled = False
                grdStati.Enabled = False
                txtDescrizione.Enabled = True
                chkPredefinito.Enabled = True
        End Select
    End Sub

    Sub SvuotaDati()
        txtDescrizione.Clear()
        chkPredefinito.Checked = False
    End Sub

    Sub Cerca()
        Dim new_ordine As New Stato(DB, Nothing, Nothing)
        ' The query asks for the IDStato and DescrizioneStato columns and passes the filter box
        ' text, and SettaGriglia relies on those two column names being present.
        grdStati.DataSource = new_ordine.Cerca("IDStato,DescrizioneStato", "DescrizioneStato", "", txtFiltroDescrizione.Text)
        SettaGriglia()
    End Sub

    Sub ScaricaDati()
        ' With no selection the fields stay empty, as SvuotaDati left them.
        If grdStati.SelectedRows.Count = 0 Then
            Exit Sub
        End If

        Dim new_movimento As New Stato(DB, Nothing, Nothing)
        new_movimento.GetFromDatabase(New Stato(Nothing, Nothing, Nothing) With {.IDStato = grdStati.SelectedRows(0).Cells("IDStato").Value}, False)
        txtDescrizione.Text = new_movimento.DescrizioneStato
        ' A null Predefinito is treated as 0, so the box is checked only when the stored value is
        ' 1.
        chkPredefinito.Checked = If(new_movimento.Predefinito, 0) = 1
    End Sub

    Sub SettaGriglia()
        With grdStati
            .Columns("IDStato").Width = 43
            .Columns("IDStato").HeaderText = "Codice"
            .Columns("DescrizioneStato").Width = 640
            .Columns("DescrizioneStato").HeaderText = "Stato"
        End With
    End Sub

End Class
End Namespace
