' Manages the list of motivations for assessments, each tied to a module, through a grid, a
' description box and a module combo. On load it opens the database connection, fills the module
' combo, sets which controls are enabled and runs the search. The crud control raises New, Edit,
' Save, Cancel and Delete events; each handler sets result to False to refuse the command.
' Selecting a grid row loads that record into the editors. Saving re-runs the search and reselects
' the saved record.
Imports GALLAREX.Model.Moduli.Accertamenti

Namespace Forms.Moduli.Accertamenti
Public Class frmMotivazioni

    ''' <summary>
    ''' The connection must be initialized first, because RiempiCombo and Cerca both query through
    ''' DB.
    ''' </summary>
    Private Sub frmMotivazioni_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        InizializzaConnessioneDatabase()

        RiempiCombo()

        AbilitaComandiOggetti()

        Cerca()

    End Sub

    ''' <summary>
    ''' Cancelling discards unsaved edits by clearing the editors and reloading the selected row;
    ''' with no selection the editors stay empty.
    ''' </summary>
    Private Sub crud_OnCancelCommand(ByRef result As Boolean) Handles crud.OnCancelCommand
        SvuotaDati()

        ScaricaDati()

        AbilitaComandiOggetti()


    End Sub

    Private Sub crud_OnDeleteCommand(ByRef result As Boolean) Handles crud.OnDeleteCommand
        'Se non è selezionato nessun elemento interrompe la funzione dopo aver dato un avviso
        'Serve a non far comparire la finestra di richiesta di conferma
        If grdMotivazioni.SelectedRows.Count = 0 Then
            MessageBox.Show("Nessun elemento selezionato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            result = False
            Exit Sub
        End If

        ' Answering No refuses the command without touching the database.
        If MessageBox.Show("Sicuro di voler eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            result = False
            Exit Sub
        End If

        'Controllo dell'integrità referenziale
        If DB.IntegrityByField("fIDMotivazione", "accertamenti", grdMotivazioni.SelectedRows(0).Cells("IDMotivazione").Value) Then
            MessageBox.Show("Impossibile eliminare, il valore è utilizzato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            result = False
            Exit Sub
        End If

        ' The record is loaded by the selected row's key, using a prototype that carries only
        ' IDMotivazione, then marked deleted and persisted; Cerca then refreshes the grid.
        Dim e As New Motivazione(DB, Nothing, Nothing)
        e.GetFromDatabase(New Motivazione(Nothing, Nothing, Nothing) With {.IDMotivazione = grdMotivazioni.SelectedRows(0).Cells("IDMotivazione").Value}, False)
        e.Delete(False)
        e.SaveChanges(False)

        Cerca()

    End Sub

    ''' <summary>
    ''' Editing needs no reload, since the editors already hold the selected row's values from the
    ''' SelectionChanged handler.
    ''' </summary>
    Private Sub crud_OnEditCommand(ByRef result As Boolean) Handles crud.OnEditCommand
        If grdMotivazioni.SelectedRows.Count = 0 Then
            MessageBox.Show("Nessun elemento selezionato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            result = False
            Exit Sub
        End If

        AbilitaComandiOggetti()

        txtDescrizione.Focus()

    End Sub

    ''' <summary>
    ''' The editors are cleared so that the save which follows builds a new record.
    ''' </summary>
    Private Sub crud_OnNewCommand(ByRef result As Boolean) Handles crud.OnNewCommand
        SvuotaDati()

        AbilitaComandiOggetti()

        txtDescrizione.Focus()

    End Sub

    Private Sub crud_OnSaveCommand(ByRef result As Boolean) Handles crud.OnSaveCommand

        If ValidaDati() = False Then
            result = False
            Exit Sub
        End If

        ' A fresh object becomes an insert; when the previous operation was Modifica, the selected
        ' record is loaded into it first, so SaveChanges updates that record instead.
        Dim e As New Motivazione(DB, Nothing, Nothing)


        If crud.OldOperazioneRichiesta = OperazioneRichiestaForm.Modifica Then
            e.GetFromDatabase(New Motivazione(Nothing, Nothing, Nothing) With {.IDMotivazione = grdMotivazioni.SelectedRows(0).Cells("IDMotivazione").Value}, False)

        End If

        'Assegna i nuovi valori dell'utente
        e.DescrizioneMotivazione = txtDescrizione.Text

        ' ComboOttieniValore returns the selected IDModuli, which CnInt32N converts for the
        ' foreign key.
        e.fIDModulo = CnInt32N(ComboOttieniValore(cmbModulo))

        ' The reselection after Cerca reads e.IDMotivazione from this object, so that value must
        ' be set once the save completes.
        e.SaveChanges(False)

        'Ricarica i dati dal database
        Cerca()

        'Riseleziona la riga nella griglia corretta
        GrigliaSelezionaValore(grdMotivazioni, "IDMotivazione", e.IDMotivazione.Value)

        ' Modifica e Inserisci alla fine della procedura che sta appresso al comando SALVA i pulsanti
        ' vangono resi non eseguibili
        AbilitaComandiOggetti()

    End Sub

    Private Sub btnCerca_Click(sender As System.Object, e As System.EventArgs) Handles btnCerca.Click
        Cerca()
    End Sub

    Private Sub btnSvuotaFiltri_Click(sender As System.Object, e As System.EventArgs) Handles btnSvuotaFiltri.Click
        ' Only the filter text is cleared; the grid keeps its rows until the user presses Cerca.
        txtFiltroDescrizione.Clear()
    End Sub

    ''' <summary>
    ''' The editors always mirror the selected row.
    ''' </summary>
    Private Sub grdMotivazioni_SelectionChanged(sender As System.Object, e As System.EventArgs) Handles grdMotivazioni.SelectionChanged
        SvuotaDati()
        ScaricaDati()
    End Sub


    ''' <summary>
    ''' Checks stop at the first failure and move focus to the bad field; a description of only
    ''' spaces is rejected, and an index of -1 left by SvuotaDati counts as no module.
    ''' </summary>
    Function ValidaDati() As Boolean

        If txtDescrizione.Text.Trim = "" Then
            MessageBox.Show("Inserire una descrizione valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDescrizione.Focus()
            Return False

        ElseIf cmbModulo.SelectedIndex < 0 Then
            MessageBox.Show("Selezionare un modulo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbModulo.Focus()
            Return False

        End If

        Return True
    End Function


    Sub RiempiCombo()
        ' The combo shows DescrizioneModulo and stores IDModuli as its value.
        ComboRiempi(cmbModulo, New Modulo(DB, Nothing, Nothing).Cerca("IDModuli,DescrizioneModulo", "IDModuli", ""), "DescrizioneModulo", "IDModuli", False, True)

    End Sub

    ''' <summary>
    ''' Ricerca unlocks the grid and search and locks the editors, while Nuovo and Modifica do the
    ''' opposite. A new selection made mid-edit would reload the editors and overwrite the user's
    ''' input. Any other state leaves the controls unchanged.
    ''' </summary>
    Sub AbilitaComandiOggetti()
        ' Setta lo stato dei dati
        Select Case crud.OperazioneRichiesta
            Case OperazioneRichiestaForm.Ricerca
                btnCerca.Enabled = True
                grdMotivazioni.Enabled = True
                txtDescrizione.Enabled = False
                cmbModulo.Enabled = False

            Case OperazioneRichiestaForm.Nuovo, OperazioneRichiestaForm.Modifica
                btnCerca.Enabled = False
                grdMotivazioni.Enabled = False
                txtDescrizione.Enabled = True
                cmbModulo.Enabled = True

        End Select
    End Sub

    Sub SvuotaDati()
        txtDescrizione.Clear()
        cmbModulo.SelectedIndex = -1

    End Sub

    Sub Cerca()

        Dim e As New Motivazione(DB, Nothing, Nothing)

        ' Rows are filtered by the filter box text. The selected columns must include the names
        ' that SettaGriglia and ScaricaDati look up.
        grdMotivazioni.DataSource = e.Cerca("IDMotivazione,DescrizioneMotivazione,DescrizioneModulo", "DescrizioneMotivazione", "", txtFiltroDescrizione.Text, "")

        SettaGriglia()

    End Sub

    Sub ScaricaDati()
        ' With no row selected the editors keep whatever they hold.
        If grdMotivazioni.SelectedRows.Count = 0 Then
            Exit Sub
        End If


        Dim cf As New Motivazione(DB, Nothing, Nothing)

        ' Crea un oggetto OrmTable utilizzando il valore del campo ID della riga selezionata
        cf.GetFromDatabase(New Motivazione(Nothing, Nothing, Nothing) With {.IDMotivazione = grdMotivazioni.SelectedRows(0).Cells("IDMotivazione").Value}, False)

        txtDescrizione.Text = cf.DescrizioneMotivazione
        ComboSelezionaValore(cmbModulo, cf.fIDModulo.Value)

    End Sub

    ''' <summary>
    ''' Runs after every rebind, because a new DataSource regenerates the columns with their default
    ''' widths and headers.
    ''' </summary>
    Sub SettaGriglia()
        With grdMotivazioni
            .Columns("IDMotivazione").Width = 43
            .Columns("IDMotivazione").HeaderText = "Codice"

            .Columns("DescrizioneMotivazione").Width = 600
            .Columns("DescrizioneMotivazione").HeaderText = "Motivazione"

            .Columns("DescrizioneModulo").Width = 240
            .Columns("DescrizioneModulo").HeaderText = "Modulo"
        End With

    End Sub

    ''' <summary>
    ''' The print form receives the grid as it is currently filtered and is disposed once the modal
    ''' dialog closes.
    ''' </summary>
    Private Sub btnStampaGriglia_Click(sender As System.Object, e As System.EventArgs) Handles btnStampaGriglia.Click

        Dim f As New frmStampaGriglia

        f.Griglia = grdMotivazioni
        f.Intestazione = "ELENCO MOTIVAZIONI"
        f.ShowDialog()
        f.Dispose()

    End Sub

End Class
End Namespace
