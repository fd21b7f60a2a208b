' Windows form for maintaining letter templates: a grid of filtered records plus a detail area for
' the selected one. The crud control raises New, Edit, Save, Delete and Cancel events, and each
' handler sets result to False when it refuses the command. AbilitaComandiOggetti switches the
' form between a browse mode and an edit mode according to crud.OperazioneRichiesta. Selecting a
' grid row reloads the detail fields through SvuotaDati and ScaricaDati. Saving writes the record
' first and then stores the HTML template folder under the record's key; preview, export and year
' duplication work from the selected row's key.
Imports GALLAREX.Model.Moduli.Accertamenti

Namespace Forms.Moduli.Accertamenti
Public Class frmLettere
    ''' <summary>
    ''' The connection is set up first because RiempiCombo and Cerca both build model objects on DB.
    ''' RiempiCombo runs before Cerca because Cerca reads the motivation filter combo.
    ''' </summary>
    Private Sub frmLettere_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InizializzaConnessioneDatabase()
        RiempiCombo()
        AbilitaComandiOggetti()
        Cerca()
    End Sub

    ''' <summary>
    ''' Cancelling drops unsaved edits by clearing the fields and reloading the selected row.
    ''' Controls are then re-enabled for whatever operation crud now reports.
    ''' </summary>
    Private Sub crud_OnCancelCommand(ByRef result As Boolean) Handles crud.OnCancelCommand
        Call SvuotaDati()
        Call ScaricaDati()
        Call AbilitaComandiOggetti()
    End Sub

    ''' <summary>
    ''' Setting result to False tells crud the delete did not happen, for example when nothing is
    ''' selected or the user answers No.
    ''' </summary>
    Private Sub crud_OnDeleteCommand(ByRef result As Boolean) Handles crud.OnDeleteCommand
        'Eliminazione
        If grdModelli.SelectedRows.Count = 0 Then
            MessageBox.Show("Nessun elemento selezionato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            result = False: Exit Sub
        End If
        If MessageBox.Show("Sicuro di voler eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            result = False: Exit Sub
        End If

        ' The record is loaded by the key in the selected row before Delete. SaveChanges commits
        ' the removal, and Cerca then refreshes the grid so the row disappears.
        Dim ML As New Model.Moduli.Accertamenti.ModelloLettera(DB)
        ML.getFromDatabase(New Model.Moduli.Accertamenti.ModelloLettera() With {.IDMotivazioneModello = grdModelli.SelectedRows(0).Cells("IDMotivazioneModello").Value})
        ML.Delete()
        ML.SaveChanges()
        Cerca()
    End Sub

    ''' <summary>
    ''' Nothing is reloaded here because the fields already hold the selected row, filled when the
    ''' grid selection changed; this handler only unlocks them.
    ''' </summary>
    Private Sub crud_OnEditCommand(ByRef result As Boolean) Handles crud.OnEditCommand
        'Modifica
        If grdModelli.SelectedRows.Count = 0 Then
            MessageBox.Show("Nessun elemento selezionato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            result = False: Exit Sub
        End If
        AbilitaComandiOggetti()
        txtDescrizione.Focus()
    End Sub

    ''' <summary>
    ''' The fields are cleared because Save only loads an existing row in Modifica. In any other
    ''' operation the typed values go into a fresh record.
    ''' </summary>
    Private Sub crud_OnNewCommand(ByRef result As Boolean) Handles crud.OnNewCommand
        'Nuovo
        Call SvuotaDati()
        Call AbilitaComandiOggetti()
        txtDescrizione.Focus()
    End Sub

    Private Sub crud_OnSaveCommand(ByRef result As Boolean) Handles crud.OnSaveCommand
        'Salvataggio
        If Not ValidaDati() Then result = False : Exit Sub

        Dim r As New Model.Moduli.Accertamenti.ModelloLettera(DB)

        ' OldOperazioneRichiesta holds the operation being confirmed. In Modifica the existing row
        ' is loaded so SaveChanges updates it; otherwise r stays a new, empty record.
        If crud.OldOperazioneRichiesta = OperazioneRichiestaForm.Modifica Then
            r.getFromDatabase(New Model.Moduli.Accertamenti.ModelloLettera() With {.IDMotivazioneModello = grdModelli.SelectedRows(0).Cells("IDMotivazioneModello").Value})
        End If

        r.Descrizione = txtDescrizione.Text
        r.fIDMotivazione = CnInt32N(ComboOttieniValore(cmbMotivazione))
        r.AnnoRiferimento = CnInt32N(txtAnnoRiferimento.Text)

        ' Saving comes before the template is stored because the template is filed under
        ' r.IDMotivazioneModello, which is read only after SaveChanges.
        r.SaveChanges()

        'Memorizzo il modello se presente nella cartella indicata
        If txtPathModelloLettere.Text.Trim = "" = False Then
            ModelloLettera.MemorizzaModello(txtPathModelloLettere.Text, r.IDMotivazioneModello.Value)
        End If

        Cerca()
        ' Cerca rebinds the grid, so the saved row is selected again by its key.
        GrigliaSelezionaValore(grdModelli, "IDMotivazioneModello", r.IDMotivazioneModello.Value)
        AbilitaComandiOggetti()
    End Sub

    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click
        Call Cerca()
    End Sub

    Private Sub btnSvuotaFiltri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSvuotaFiltri.Click
        txtFiltroDescrizione.Clear()
        txtFiltroAnnoRiferimento.Clear()
        ComboSelezionaValore(cmbFiltroMotivazione, String.Empty)
    End Sub

    ''' <summary>
    ''' SvuotaDati runs first so the template path box is blanked, since ScaricaDati never fills it,
    ''' and a row that fails to load leaves no stale values.
    ''' </summary>
    Private Sub grdModelli_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdModelli.SelectionChanged
        Call SvuotaDati()
        Call ScaricaDati()
    End Sub

    ''' <summary>
    ''' Checks run in order: description, motivation, year, then the template folder. The first
    ''' failure shows a message, focuses the control to correct and returns False. A folder is
    ''' required only for a new record; if one is given, it must exist and pass
    ''' ControllaModelloValido.
    ''' </summary>
    Public Function ValidaDati() As Boolean
        If txtDescrizione.Text.Trim = "" Then
            MessageBox.Show("Inserire una descrizione valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDescrizione.Focus()
            Return False
        End If
        If cmbMotivazione.SelectedIndex < 0 Then
            MessageBox.Show("Selezionare una motivazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbMotivazione.Focus()
            Return False
        End If
        If txtAnnoRiferimento.Text.Trim = "" Then
            MessageBox.Show("Inserire un anno di riferimento", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoRiferimento.Focus()
            Return False
        End If

        If crud.OldOperazioneRichiesta = OperazioneRichiestaForm.Nuovo And txtPathModelloLettere.Text.Trim = "" Then
            MessageBox.Show("Specificare la cartella contenente il modello in formato HTML", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSfogliaCartellaModello.Focus()
            Return False
        End If

        If txtPathModelloLettere.Text.Trim = "" = False Then
            If Not System.IO.Directory.Exists(txtPathModelloLettere.Text) Then
                MessageBox.Show("Il percorso della cartella specificato non è valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnSfogliaCartellaModello.Focus()
                Return False
            End If
            If Not ModelloLettera.ControllaModelloValido(txtPathModelloLettere.Text.Trim) Then
                MessageBox.Show("Non sembra esserci un modello HTML valido nel percorso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
                btnSfogliaCartellaModello.Focus()
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Both combos are filled from the same motivation query, ordered by description. The calls
    ''' differ only in the fifth argument of ComboRiempi: True for the filter combo, False for the
    ''' edit combo.
    ''' </summary>
    Public Sub RiempiCombo()
        ComboRiempi(cmbFiltroMotivazione, New Model.Moduli.Accertamenti.Motivazione(DB).Cerca("IDMotivazione,DescrizioneMotivazione", "DescrizioneMotivazione", "", "", ""), "DescrizioneMotivazione", "IDMotivazione", True, True)
        ComboRiempi(cmbMotivazione, New Model.Moduli.Accertamenti.Motivazione(DB).Cerca("IDMotivazione,DescrizioneMotivazione", "DescrizioneMotivazione", "", "", ""), "DescrizioneMotivazione", "IDMotivazione", False, True)
    End Sub

    ''' <summary>
    ''' In Ricerca the detail fields are locked and the grid, search and row actions are enabled. In
    ''' Nuovo or Modifica this is reversed, so the selected row cannot change while its data is
    ''' being edited. Any other operation leaves the controls as they are.
    ''' </summary>
    Public Sub AbilitaComandiOggetti()
        Select Case crud.OperazioneRichiesta
            Case OperazioneRichiestaForm.Ricerca
                btnCerca.Enabled = True
                grdModelli.Enabled = True
                txtDescrizione.Enabled = False
                cmbMotivazione.Enabled = False
                txtAnnoRiferimento.Enabled = False
                txtPathModelloLettere.Enabled = False
                btnSfogliaCartellaModello.Enabled = False
                btnAnteprimaModello.Enabled = True

                btnEsporta.Enabled = True

                btnMoltiplicaPerAnno.Enabled = True

            Case OperazioneRichiestaForm.Nuovo, OperazioneRichiestaForm.Modifica
                btnCerca.Enabled = False
                grdModelli.Enabled = False
                txtDescrizione.Enabled = True
                cmbMotivazione.Enabled = True
                txtAnnoRiferimento.Enabled = True
                txtPathModelloLettere.Enabled = True
                btnSfogliaCartellaModello.Enabled = True
                btnAnteprimaModello.Enabled = False

                btnEsporta.Enabled = False

                btnMoltiplicaPerAnno.Enabled = False

        End Select
    End Sub

    ''' <summary>
    ''' Setting SelectedIndex to -1 leaves the motivation empty, which ValidaDati rejects until the
    ''' user picks one.
    ''' </summary>
    Public Sub SvuotaDati()
        txtDescrizione.Clear()
        cmbMotivazione.SelectedIndex = -1
        txtAnnoRiferimento.Clear()
        txtPathModelloLettere.Clear()
    End Sub

    ''' <summary>
    ''' The field list must contain the four column names that SettaGriglia formats, or its Columns
    ''' lookups fail. The filter texts are passed exactly as typed.
    ''' </summary>
    Public Sub Cerca()
        grdModelli.DataSource = New Model.Moduli.Accertamenti.ModelloLettera(DB).Cerca("IDMotivazioneModello,AnnoRiferimento,Descrizione,DescrizioneMotivazione", "AnnoRiferimento,Descrizione", "", txtFiltroDescrizione.Text, txtFiltroAnnoRiferimento.Text, ComboOttieniValore(cmbFiltroMotivazione))
        SettaGriglia()
    End Sub

    ''' <summary>
    ''' When no row is selected, the fields are left as SvuotaDati cleared them.
    ''' </summary>
    Public Sub ScaricaDati()
        If grdModelli.SelectedRows.Count <> 0 Then
            Dim r As New ModelloLettera(DB)
            r.getFromDatabase(New ModelloLettera() With {.IDMotivazioneModello = grdModelli.SelectedRows(0).Cells("IDMotivazioneModello").Value})
            txtDescrizione.Text = r.Descrizione
            txtAnnoRiferimento.Text = r.AnnoRiferimento.Value
            ComboSelezionaValore(cmbMotivazione, r.fIDMotivazione.Value)
        End If
    End Sub

    ''' <summary>
    ''' The widths add up to 883 pixels across the four columns Cerca returns: 43 + 80 + 300 + 460.
    ''' </summary>
    Public Sub SettaGriglia()

        With grdModelli
            .Columns("IDMotivazioneModello").Width = 43
            .Columns("IDMotivazioneModello").HeaderText = "Codice"
            .Columns("AnnoRiferimento").Width = 80
            .Columns("AnnoRiferimento").HeaderText = "Anno"
            .Columns("Descrizione").Width = 300
            .Columns("Descrizione").HeaderText = "Descrizione"
            .Columns("DescrizioneMotivazione").Width = 460
            .Columns("DescrizioneMotivazione").HeaderText = "Motivazione"
        End With

    End Sub

    ''' <summary>
    ''' Cancelling the dialog leaves the path box unchanged.
    ''' </summary>
    Private Sub btnSfogliaCartellaModello_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaCartellaModello.Click
        Dim fd As New FolderBrowserDialog()

        If (fd.ShowDialog = DialogResult.OK) Then
            txtPathModelloLettere.Text = fd.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' The button is disabled while the preview runs so it cannot be triggered twice. Any exception
    ''' is shown as a message, and the button is then re-enabled in both cases.
    ''' </summary>
    Private Sub btnAnteprimaModello_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnteprimaModello.Click
        If grdModelli.SelectedRows.Count = 0 Then
            MessageBox.Show("Nessun elemento selezionato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        btnAnteprimaModello.Enabled = False

        Try
            ModelloLettera.AnteprimaModello(grdModelli.SelectedRows(0).Cells("IDMotivazioneModello").Value)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        btnAnteprimaModello.Enabled = True
    End Sub

    ''' <summary>
    ''' The selected template is exported into the chosen folder; cancelling the dialog exports
    ''' nothing.
    ''' </summary>
    Private Sub btnEsporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEsporta.Click
        If grdModelli.SelectedRows.Count = 0 Then
            MessageBox.Show("Nessun elemento selezionato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim fd As New FolderBrowserDialog()

        If (fd.ShowDialog = DialogResult.OK) Then
            ModelloLettera.EsportaModello(grdModelli.SelectedRows(0).Cells("IDMotivazioneModello").Value, fd.SelectedPath)
        End If
    End Sub

    ''' <summary>
    ''' frmRangeAnni supplies the first and last year. CInt on its text boxes sits inside the Try,
    ''' so a non-numeric year is reported like any other error. After MoltiplicaModello succeeds,
    ''' the search runs again so the new records show in the grid.
    ''' </summary>
    Private Sub btnMoltiplicaPerAnno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMoltiplicaPerAnno.Click
        If grdModelli.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare il modello da da moltiplicare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Using frm As New frmRangeAnni()
        If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Dim m As New Model.Moduli.Accertamenti.ModelloLettera(DB)
                m.MoltiplicaModello(grdModelli.SelectedRows(0).Cells("IDMotivazioneModello").Value.ToString(), CInt(frm.txtAnnoDA.Text), CInt(frm.txtAnnoA.Text))
                btnCerca_Click(sender, e)   'Click manuale della ricerca
            Catch ex As Exception
                MessageBox.Show("Errore:" & ex.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        End Using
    End Sub
End Class
End Namespace
