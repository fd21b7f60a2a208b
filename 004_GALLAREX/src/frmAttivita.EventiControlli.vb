' Event handlers for the activity form, sharing the form-level state tipoOperazione, statoForm and
' tipoUtenteModifica, with lblIDAttivita.Text serving as the current activity's ID, where blank
' means a new activity. Saving as Funzionario validates, then inserts or updates according to
' tipoOperazione, and reloads the saved record in search mode. Duplicating blanks the ID and
' switches to Nuovo, so the next save inserts a copy. Several handlers mirror text between paired
' controls on different tabs, keeping the same value visible in both places.
Imports Orm.Data
Imports Orm.ObjectRelationMapping
Imports System.Transactions
Imports GeneralUtilities.Utilities
Imports System.ComponentModel.DataAnnotations
Imports AutoMapper


Partial Public Class frmAttivita
    Inherits GallarexForm


    ''' <summary>
    ''' The ID is read before saving because an update keeps it; for an insert it is read again
    ''' after Salva. If validation or saving fails, the form stays in its current state with the
    ''' user's input intact.
    ''' </summary>
    Private Sub btnSalvaFunzionario_Click(sender As System.Object, e As System.EventArgs) Handles btnSalvaFunzionario.Click
        Dim idAttivita As String = Me.lblIDAttivita.Text
        ' Set before validation and saving run, so it is already in place for them.
        tipoUtenteModifica = TipoUtente.Funzionario

        If ControllaDati() Then
            If tipoOperazione = OperazioneRichiestaForm.Nuovo Then
                If Not Salva() Then Exit Sub
                idAttivita = Me.lblIDAttivita.Text
            Else
                If Not Modifica() Then Exit Sub
            End If

            ' Returns to search mode, clears the fields and then reloads the record by ID.
            ' Clearing before loading means no stale values survive the reload.
            SettaInterfaccia(StatoForm.Ricerca, TipoUtente.Funzionario)
            SvuotaInterfaccia()
            CaricaAttivita(idAttivita)
        End If

    End Sub

    Private Sub frmAttivita_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        If statoForm = StatoForm.Modifica Then
            ' Blocks closing while an edit or insert is pending; in any other state the form
            ' closes normally.
            e.Cancel = True
            MessageBox.Show("E necessario completare la modifica o l'inserimento prima di poter proseguire", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

#Region "Eventi controlli"

    Private Sub cmbTributo_Leave(sender As System.Object, e As System.EventArgs) Handles cmbTributo.Leave
        ' With no tributo chosen, the atto list and its text are emptied. The check runs only when
        ' focus leaves the combo.
        If Fn.ComboOttieniValore(cmbTributo) = "" Then
            cmbAtto.Items.Clear()
            cmbAtto.Text = ""
        End If
    End Sub

    Private Sub grdAttivita_CellDoubleClick(sender As System.Object, e As DataGridViewCellEventArgs) Handles grdAttivita.CellDoubleClick
        If e.RowIndex > -1 Then
            ' Only switches to the tab at index 1; header clicks (row -1) are ignored.
            Me.TabControl1.SelectedIndex = 1
        End If

    End Sub

    Private Sub txtAnnoRiferimento_DoubleClick(sender As Object, e As System.EventArgs) Handles txtAnnoRiferimento.DoubleClick
        Me.txtAnnoRiferimento.Text = DateTime.Now.Year.ToString
    End Sub

    Private Sub txtFiltroAnno_DoubleClick(sender As Object, e As EventArgs) Handles txtFiltroAnno.DoubleClick
        Me.txtFiltroAnno.Text = DateTime.Now.Year.ToString
    End Sub

    Private Sub btnCambiResponsabili_Click(sender As Object, e As System.EventArgs) Handles btnCambiResponsabili.Click
        ' Trimming means a blank or whitespace-only ID counts as a new, unsaved activity.
        If Me.lblIDAttivita.Text.Trim = "" Then
            MessageBox.Show("Impossibile visualizzare cambi responsabili per una nuova attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim n As New frmCambiResponsabile
        n.IDAttivita = Me.lblIDAttivita.Text
        n.ShowDialog()
    End Sub

    Private Sub txtSoggettoDestinatarioDenominazioneFR_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSoggettoDestinatarioDenominazioneFR.TextChanged
        ' Each FR field and its main twin copy into each other. The echo stops after one round
        ' because assigning identical text does not raise TextChanged again.
        Me.txtSoggettoDestinatarioDenominazione.Text = Me.txtSoggettoDestinatarioDenominazioneFR.Text
    End Sub

    Private Sub txtSoggettoDestinatarioCodiceFiscaleFR_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSoggettoDestinatarioCodiceFiscaleFR.TextChanged
        Me.txtSoggettoDestinatarioCodiceFiscale.Text = Me.txtSoggettoDestinatarioCodiceFiscaleFR.Text
    End Sub

    Private Sub txtSoggettoDestinatarioPartitaIvaFR_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSoggettoDestinatarioPartitaIvaFR.TextChanged
        Me.txtSoggettoDestinatarioPartitaIva.Text = Me.txtSoggettoDestinatarioPartitaIvaFR.Text
    End Sub

    Private Sub txtSoggettoDestinatarioIndirizzoFR_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSoggettoDestinatarioIndirizzoFR.TextChanged
        Me.txtSoggettoDestinatarioIndirizzo.Text = Me.txtSoggettoDestinatarioIndirizzoFR.Text
    End Sub

    Private Sub txtSoggettoDestinatarioDenominazione_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSoggettoDestinatarioDenominazione.TextChanged
        Me.txtSoggettoDestinatarioDenominazioneFR.Text = Me.txtSoggettoDestinatarioDenominazione.Text
    End Sub

    Private Sub txtSoggettoDestinatarioCodiceFiscale_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSoggettoDestinatarioCodiceFiscale.TextChanged
        Me.txtSoggettoDestinatarioCodiceFiscaleFR.Text = Me.txtSoggettoDestinatarioCodiceFiscale.Text
    End Sub

    Private Sub txtSoggettoDestinatarioPartitaIva_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSoggettoDestinatarioPartitaIva.TextChanged
        Me.txtSoggettoDestinatarioPartitaIvaFR.Text = Me.txtSoggettoDestinatarioPartitaIva.Text
    End Sub

    Private Sub txtSoggettoDestinatarioIndirizzo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSoggettoDestinatarioIndirizzo.TextChanged
        Me.txtSoggettoDestinatarioIndirizzoFR.Text = Me.txtSoggettoDestinatarioIndirizzo.Text
    End Sub

    Private Sub btnDuplicaAttivita_Click(sender As System.Object, e As System.EventArgs) Handles btnDuplicaAttivita.Click
        ' Duplication needs the same privilege as the Funzionario functions.
        If Not Sicurezza.ProfiloInformazioni.FunzioneAbilitata(Funzione.Elenco.AttivitaFunzionario) Then
            MessageBox.Show("Privilegi insufficienti", "Errore", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' With the ID blank and the operation set to Nuovo, the next btnSalvaFunzionario click
        ' calls Salva and inserts the current values as a new activity. Only the
        ' responsible-person fields are cleared.
        lblIDAttivita.Text = ""
        tipoOperazione = OperazioneRichiestaForm.Nuovo
        SettaInterfaccia(StatoForm.Modifica, TipoUtente.Funzionario)
        SvuotaInterfacciaResponsabileProcedimento()
    End Sub

    Private Sub txtNote_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNote.TextChanged
        ' Notes are mirrored in both directions, as with the destination-subject fields.
        Me.txtNotePratica.Text = Me.txtNote.Text
    End Sub

    Private Sub txtNotePratica_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtNotePratica.TextChanged
        Me.txtNote.Text = Me.txtNotePratica.Text
    End Sub

    Private Sub txtDataChiusuraAttivita_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDataChiusuraAttivita.KeyUp
        ' Driven by KeyUp, so only typed edits are copied; text set from code in either date box
        ' is not mirrored by these handlers.
        Me.txtDataChiusuraAttivitaResponsabile.Text = Me.txtDataChiusuraAttivita.Text
    End Sub

    Private Sub txtDataChiusuraAttivitaResponsabile_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDataChiusuraAttivitaResponsabile.KeyUp
        Me.txtDataChiusuraAttivita.Text = Me.txtDataChiusuraAttivitaResponsabile.Text
    End Sub

    Private Sub cmbFiltroSettore_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbFiltroSettore.SelectedIndexChanged
        ' Changing the sector reloads the activity filter combo.
        CaricaComboFiltroAttivita()
    End Sub

    Private Sub cmbAttivita_SelectedValueChanged(sender As Object, e As System.EventArgs) Handles cmbAttivita.SelectedValueChanged
        ' Default hours load only when an activity is actually selected; an empty value leaves the
        ' hours untouched.
        If Fn.ComboOttieniValore(cmbAttivita) <> "" Then
            CaricaOreDefaultAttivitaSelezionata()
        End If

    End Sub

    Private Sub lnkStatistiche_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkStatistiche.LinkClicked
        ' The statistics form opens only when the Crystal Reports check passes.
        If CrystalReportsChecker.CheckInstall(True) Then
            Dim n As New frmStatistiche
            n.ShowDialog()
        End If

    End Sub
#End Region


End Class
