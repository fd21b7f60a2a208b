' Switches the activity form between search and edit modes for the two user roles, and writes the
' form's fields to the shared mgrAttivita manager to insert a new activity or update an existing
' one. SettaInterfaccia records the mode in statoForm and enables or disables the inputs and
' buttons for one role. Salva and Modifica both copy the same set of controls into mgrAttivita,
' take the status and closing date from the controls of the role in tipoUtenteModifica, and then
' call the manager's Inserisci or Modifica. lblIDAttivita carries the activity ID between the two:
' Salva writes the new ID there, and Modifica reads it back to choose the row to update. Both
' catch any exception, show a message box and return False instead of rethrowing.
Imports System.Data.SqlClient
Imports Orm.OrmManager
Imports Orm
Imports SharedUtils
Imports AutoMapper.Mapper

Partial Public Class frmAttivita
    Inherits GallarexForm

    ''' <summary>
    ''' Sets which controls are usable for the given mode and role. Ricerca locks the role's data
    ''' fields and offers its Duplica/Nuovo/Modifica/Elimina buttons. Modifica unlocks those fields
    ''' and leaves only Salva and Annulla usable. Only the passed role's controls change, apart from
    ''' cntReferente and btnDuplicaAttivita, which both branches set. Any stato other than Ricerca
    ''' or Modifica, or any tipo that is neither Funzionario nor Responsabile, changes no control.
    ''' </summary>
    Public Sub SettaInterfaccia(ByVal stato As StatoForm, ByVal tipo As TipoUtente)

        ' statoForm is recorded before the Select, so it holds the requested mode even when no
        ' branch below matches.
        statoForm = stato

        Select Case stato

            Case StatoForm.Ricerca


                ' Funzionario in search mode: all of this role's data fields are read-only, Salva
                ' and Annulla are off, and the buttons that start an action (Duplica, Nuovo,
                ' Modifica, Elimina) are on.
                If tipo = TipoUtente.Funzionario Then

                    txtProtocolloGenerale.Enabled = False
                    txtDataPresaCarico.Enabled = False
                    txtProtocolloUfficioTributi.Enabled = False
                    cmbStatoAvanzamento.Enabled = False
                    cmbAttivita.Enabled = False
                    txtAnnoRiferimento.Enabled = False
                    txtDataAssegnazione.Enabled = False
                    txtDataScadenza.Enabled = False
                    cbxAttivitaMensile.Enabled = False
                    txtDataChiusuraAttivita.Enabled = False
                    txtOrePreviste.Enabled = False
                    txtQuantitaOperazioni.Enabled = False
                    cntResponsabileProcedimento.Enabled = False
                    txtDescrizioneOperazioni.Enabled = False
                    txtNote.Enabled = False
                    cmbTributo.Enabled = False
                    cmbAtto.Enabled = False
                    cntReferente.Enabled = False
                    txtSoggettoDestinatarioCodiceFiscaleFR.Enabled = False
                    txtSoggettoDestinatarioDenominazioneFR.Enabled = False
                    txtSoggettoDestinatarioIndirizzoFR.Enabled = False
                    txtSoggettoDestinatarioPartitaIvaFR.Enabled = False
                    btnDuplicaAttivita.Enabled = True
                    btnNuovoFunzionario.Enabled = True
                    btnModificaFunzionario.Enabled = True
                    btnSalvaFunzionario.Enabled = False
                    btnAnnullaFunzionario.Enabled = False
                    btnEliminaFunzionario.Enabled = True
                    ' This group box is enabled only outside editing; the Modifica branch disables
                    ' it again while the Funzionario edits.
                    gbxResponsabileProcedimento.Enabled = True

                ElseIf tipo = TipoUtente.Responsabile Then

                    ' Responsabile in search mode: the same pattern over this role's own fields.
                    ' This branch sets only Duplica and Modifica as starting actions; it does not
                    ' touch Nuovo or Elimina.
                    txtDataInizioAttivita.Enabled = False
                    txtDataChiusuraAttivitaResponsabile.Enabled = False
                    txtNotePratica.Enabled = False
                    txtProtocolloAttivitaAssociata.Enabled = False
                    btnAttivitaSeleziona.Enabled = False
                    cmbStatoAvanzamentoResponsabile.Enabled = False
                    ' cntReferente is also set by the Funzionario branch, so its state follows
                    ' whichever role was passed last.
                    cntReferente.Enabled = False
                    txtSoggettoDestinatarioDenominazione.Enabled = False
                    txtSoggettoDestinatarioCodiceFiscale.Enabled = False
                    txtSoggettoDestinatarioPartitaIva.Enabled = False
                    txtSoggettoDestinatarioIndirizzo.Enabled = False
                    txtRicorrenteSostitutivoDenominazione.Enabled = False
                    txtRicorrenteSostitutivoCodiceFiscale.Enabled = False
                    txtRicorrenteSostitutivoPartitaIva.Enabled = False
                    txtRicorrenteSostitutivoIndirizzo.Enabled = False
                    txtDifensoreTecnicoDenominazione.Enabled = False
                    txtDifensoreTecnicoCodiceFiscale.Enabled = False
                    txtDifensoreTecnicoPartitaIva.Enabled = False
                    txtDifensoreTecnicoIndirizzo.Enabled = False
                    txtRappresentanteLegaleDenominazione.Enabled = False
                    txtRappresentanteLegaleCodiceFiscale.Enabled = False
                    txtRappresentanteLegalePartitaIva.Enabled = False
                    txtRappresentanteLegaleIndirizzo.Enabled = False
                    btnDuplicaAttivita.Enabled = True
                    btnModificaResponsabile.Enabled = True
                    btnSalvaResponsabile.Enabled = False
                    btnAnnullaResponsabile.Enabled = False
                    gbxResponsabileFunzionario.Enabled = True
                    Return

                End If

            Case StatoForm.Modifica


                ' This is the mirror of the Ricerca branch. Every field disabled there is enabled
                ' here, and each button's state is inverted, so only Salva and Annulla can be
                ' pressed while editing.
                If tipo = TipoUtente.Funzionario Then
                    txtProtocolloGenerale.Enabled = True
                    txtDataPresaCarico.Enabled = True
                    txtProtocolloUfficioTributi.Enabled = True
                    cmbStatoAvanzamento.Enabled = True
                    cmbAttivita.Enabled = True
                    txtAnnoRiferimento.Enabled = True
                    cntResponsabileProcedimento.Enabled = True
                    txtDataAssegnazione.Enabled = True
                    txtDataScadenza.Enabled = True
                    cbxAttivitaMensile.Enabled = True
                    txtDataChiusuraAttivita.Enabled = True
                    txtOrePreviste.Enabled = True
                    txtQuantitaOperazioni.Enabled = True
                    txtDescrizioneOperazioni.Enabled = True
                    txtNote.Enabled = True
                    cmbTributo.Enabled = True
                    cmbAtto.Enabled = True
                    cntReferente.Enabled = True
                    txtSoggettoDestinatarioCodiceFiscaleFR.Enabled = True
                    txtSoggettoDestinatarioDenominazioneFR.Enabled = True
                    txtSoggettoDestinatarioIndirizzoFR.Enabled = True
                    txtSoggettoDestinatarioPartitaIvaFR.Enabled = True
                    btnDuplicaAttivita.Enabled = False
                    btnNuovoFunzionario.Enabled = False
                    btnModificaFunzionario.Enabled = False
                    btnSalvaFunzionario.Enabled = True
                    btnAnnullaFunzionario.Enabled = True
                    btnEliminaFunzionario.Enabled = False
                    ' The group box that search mode enabled is disabled for the length of the
                    ' edit.
                    gbxResponsabileProcedimento.Enabled = False

                ElseIf tipo = TipoUtente.Responsabile Then

                    txtDataInizioAttivita.Enabled = True
                    txtDataChiusuraAttivitaResponsabile.Enabled = True
                    txtNotePratica.Enabled = True
                    txtProtocolloAttivitaAssociata.Enabled = True
                    btnAttivitaSeleziona.Enabled = True
                    cmbStatoAvanzamentoResponsabile.Enabled = True
                    cntReferente.Enabled = True
                    txtSoggettoDestinatarioDenominazione.Enabled = True
                    txtSoggettoDestinatarioCodiceFiscale.Enabled = True
                    txtSoggettoDestinatarioPartitaIva.Enabled = True
                    txtSoggettoDestinatarioIndirizzo.Enabled = True
                    txtRicorrenteSostitutivoDenominazione.Enabled = True
                    txtRicorrenteSostitutivoCodiceFiscale.Enabled = True
                    txtRicorrenteSostitutivoPartitaIva.Enabled = True
                    txtRicorrenteSostitutivoIndirizzo.Enabled = True
                    txtDifensoreTecnicoDenominazione.Enabled = True
                    txtDifensoreTecnicoCodiceFiscale.Enabled = True
                    txtDifensoreTecnicoPartitaIva.Enabled = True
                    txtDifensoreTecnicoIndirizzo.Enabled = True
                    txtRappresentanteLegaleDenominazione.Enabled = True
                    txtRappresentanteLegaleCodiceFiscale.Enabled = True
                    txtRappresentanteLegalePartitaIva.Enabled = True
                    txtRappresentanteLegaleIndirizzo.Enabled = True
                    btnDuplicaAttivita.Enabled = False
                    btnModificaResponsabile.Enabled = False
                    btnSalvaResponsabile.Enabled = True
                    btnAnnullaResponsabile.Enabled = True
                    ' The Responsabile's group box is disabled while editing, just as the
                    ' Funzionario branch does with its own.
                    gbxResponsabileFunzionario.Enabled = False

                End If

        End Select

    End Sub

    ''' <summary>
    ''' Copies the form into mgrAttivita, inserts a new activity through it, and shows the new ID in
    ''' lblIDAttivita. Returns True on success. Any exception raised while reading the controls,
    ''' assigning the properties or inserting is caught, and a generic message without ex.Message is
    ''' shown before returning False. Modifica repeats this same mapping, so a new field must be
    ''' added to both methods.
    ''' </summary>
    Public Function Salva() As Boolean

        Try

            ' The fields of both roles are copied whatever tipoUtenteModifica is, so values in
            ' controls that SettaInterfaccia disabled still reach the record. Only Stato and
            ' DataChiusura depend on the role.
            With mgrAttivita

                .ProtocolloGenerale = txtProtocolloGenerale.Text
                .DataPresaCarico = txtDataPresaCarico.Text
                .ProtocolloUfficioTributi = txtProtocolloUfficioTributi.Text
                .AttivitaTipo = Fn.ComboOttieniValore(cmbAttivita)
                .AnnoRiferimento = txtAnnoRiferimento.Text
                .ResponsabileProcedimento = cntResponsabileProcedimento.IDUtenteSelezionato
                .DataAssegnazione = txtDataAssegnazione.Text
                .DataScadenza = txtDataScadenza.Text
                .FlagAttivitaMensile = cbxAttivitaMensile.Checked
                .OrePreviste = txtOrePreviste.Text
                .QuantitaOperazioni = txtQuantitaOperazioni.Text
                .DescrizioneOperazioni = txtDescrizioneOperazioni.Text
                .Note = txtNote.Text
                .Tributo = Fn.ComboOttieniValore(cmbTributo)
                .Atto = Fn.ComboOttieniValore(cmbAtto)
                .DataInizio = txtDataInizioAttivita.Text

                ' The status and closing date come from the Funzionario's controls or from the
                ' Responsabile's, chosen by tipoUtenteModifica. A Funzionario whose status combo
                ' yields "" matches neither branch, so Stato and DataChiusura keep whatever
                ' mgrAttivita already held. Because And does not short-circuit,
                ' ComboOttieniValore(cmbStatoAvanzamento) is also evaluated for a Responsabile,
                ' though the result is then ignored.
                If tipoUtenteModifica = TipoUtente.Funzionario _
                    And Fn.ComboOttieniValore(cmbStatoAvanzamento) <> "" Then
                    .Stato = Fn.ComboOttieniValore(cmbStatoAvanzamento)
                    .DataChiusura = txtDataChiusuraAttivita.Text
                ElseIf tipoUtenteModifica = TipoUtente.Responsabile Then
                    .Stato = Fn.ComboOttieniValore(cmbStatoAvanzamentoResponsabile)
                    .DataChiusura = txtDataChiusuraAttivitaResponsabile.Text
                End If

                ' The party blocks mapped from here on (soggetto destinatario, ricorrente
                ' sostitutivo, difensore tecnico, rappresentante legale) come from the
                ' Responsabile's textboxes. The Funzionario's ...FR destination textboxes that
                ' SettaInterfaccia toggles are not read by this method.
                .NotePratica = txtNotePratica.Text
                .AttivitaAssociata = txtProtocolloAttivitaAssociata.Text
                .Referente = cntReferente.IDUtenteSelezionato
                .SoggettoDestinatarioCodiceFiscale = txtSoggettoDestinatarioCodiceFiscale.Text
                .SoggettoDestinatarioDenominazione = txtSoggettoDestinatarioDenominazione.Text
                .SoggettoDestinatarioIndirizzo = txtSoggettoDestinatarioIndirizzo.Text
                .SoggettoDestinatarioPartitaIva = txtSoggettoDestinatarioPartitaIva.Text
                .RicorrenteSostitutivoCodiceFiscale = txtRicorrenteSostitutivoCodiceFiscale.Text
                .RicorrenteSostitutivoDenominazione = txtRicorrenteSostitutivoDenominazione.Text
                .RicorrenteSostitutivoIndirizzo = txtRicorrenteSostitutivoIndirizzo.Text
                .RicorrenteSostitutivoPartitaIva = txtRicorrenteSostitutivoPartitaIva.Text
                .DifensoreTecnicoCodicefiscale = txtDifensoreTecnicoCodiceFiscale.Text
                .DifensoreTecnicoDenominazione = txtDifensoreTecnicoDenominazione.Text
                .DifensoreTecnicoIndirizzo = txtDifensoreTecnicoIndirizzo.Text
                .DifensoreTecnicoPartitaIva = txtDifensoreTecnicoPartitaIva.Text
                .RappresentanteLegaleCodiceFiscale = txtRappresentanteLegaleCodiceFiscale.Text
                .RappresentanteLegaleDenominazione = txtRappresentanteLegaleDenominazione.Text
                .RappresentanteLegaleIndirizzo = txtRappresentanteLegaleIndirizzo.Text
                .RappresentanteLegalePartitaIva = txtRappresentanteLegalePartitaIva.Text

            End With

            ' Inserisci runs only after the mapping is complete. IDInserimento is read after it,
            ' so the label receives the ID of this insert, and Modifica later uses that ID as its
            ' target.
            mgrAttivita.Inserisci()
            lblIDAttivita.Text = mgrAttivita.IDInserimento

            Return True

        Catch ex As Exception

            MessageBox.Show("Si è verificato un errore nel salvataggio della tipologia di attività", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Uses the same mapping as Salva, then records a change of responsabile if the selection
    ''' differs. It then points mgrAttivita at the activity in lblIDAttivita and calls the manager's
    ''' Modifica. On failure the message includes ex.Message and the method returns False.
    ''' </summary>
    Public Function Modifica() As Boolean

        Try

            With mgrAttivita
                .ProtocolloGenerale = txtProtocolloGenerale.Text
                .DataPresaCarico = txtDataPresaCarico.Text
                .ProtocolloUfficioTributi = txtProtocolloUfficioTributi.Text
                .AttivitaTipo = Fn.ComboOttieniValore(cmbAttivita)
                .AnnoRiferimento = txtAnnoRiferimento.Text
                .ResponsabileProcedimento = cntResponsabileProcedimento.IDUtenteSelezionato
                .DataAssegnazione = txtDataAssegnazione.Text
                .DataScadenza = txtDataScadenza.Text
                .FlagAttivitaMensile = cbxAttivitaMensile.Checked
                .OrePreviste = txtOrePreviste.Text
                .QuantitaOperazioni = txtQuantitaOperazioni.Text
                .DescrizioneOperazioni = txtDescrizioneOperazioni.Text
                .Note = txtNote.Text
                .Tributo = Fn.ComboOttieniValore(cmbTributo)
                .Atto = Fn.ComboOttieniValore(cmbAtto)
                .DataInizio = txtDataInizioAttivita.Text

                If tipoUtenteModifica = TipoUtente.Funzionario _
                    And Fn.ComboOttieniValore(cmbStatoAvanzamento) <> "" Then
                    .Stato = Fn.ComboOttieniValore(cmbStatoAvanzamento)
                    .DataChiusura = txtDataChiusuraAttivita.Text
                ElseIf tipoUtenteModifica = TipoUtente.Responsabile Then
                    .Stato = Fn.ComboOttieniValore(cmbStatoAvanzamentoResponsabile)
                    .DataChiusura = txtDataChiusuraAttivitaResponsabile.Text
                End If

                .NotePratica = txtNotePratica.Text
                .AttivitaAssociata = txtProtocolloAttivitaAssociata.Text
                .Referente = cntReferente.IDUtenteSelezionato
                .SoggettoDestinatarioCodiceFiscale = txtSoggettoDestinatarioCodiceFiscale.Text
                .SoggettoDestinatarioDenominazione = txtSoggettoDestinatarioDenominazione.Text
                .SoggettoDestinatarioIndirizzo = txtSoggettoDestinatarioIndirizzo.Text
                .SoggettoDestinatarioPartitaIva = txtSoggettoDestinatarioPartitaIva.Text
                .RicorrenteSostitutivoCodiceFiscale = txtRicorrenteSostitutivoCodiceFiscale.Text
                .RicorrenteSostitutivoDenominazione = txtRicorrenteSostitutivoDenominazione.Text
                .RicorrenteSostitutivoIndirizzo = txtRicorrenteSostitutivoIndirizzo.Text
                .RicorrenteSostitutivoPartitaIva = txtRicorrenteSostitutivoPartitaIva.Text
                .DifensoreTecnicoCodicefiscale = txtDifensoreTecnicoCodiceFiscale.Text
                .DifensoreTecnicoDenominazione = txtDifensoreTecnicoDenominazione.Text
                .DifensoreTecnicoIndirizzo = txtDifensoreTecnicoIndirizzo.Text
                .DifensoreTecnicoPartitaIva = txtDifensoreTecnicoPartitaIva.Text
                .RappresentanteLegaleCodiceFiscale = txtRappresentanteLegaleCodiceFiscale.Text
                .RappresentanteLegaleDenominazione = txtRappresentanteLegaleDenominazione.Text
                .RappresentanteLegaleIndirizzo = txtRappresentanteLegaleIndirizzo.Text
                .RappresentanteLegalePartitaIva = txtRappresentanteLegalePartitaIva.Text

                ' Compares the responsabile selected now with the ID held in
                ' lblIDResponsabileProcedimento. If they differ, InserisciCambioResponsabile
                ' receives the activity ID and the label's ID, not the new selection. The new ID
                ' reaches the record through ResponsabileProcedimento, set above. For example,
                ' with the label at "7" and user 12 selected, the call gets (lblIDAttivita.Text,
                ' "7"). If the two are equal, no change is recorded.
                If Me.cntResponsabileProcedimento.IDUtenteSelezionato <> Me.lblIDResponsabileProcedimento.Text Then
                    ' This call runs before mgrAttivita.Modifica. If the update then throws,
                    ' nothing in this method undoes the change record written here.
                    .InserisciCambioResponsabile(Me.lblIDAttivita.Text, Me.lblIDResponsabileProcedimento.Text)
                End If

            End With

            ' IDAttivita is set just before Modifica. The label's text, such as the ID that Salva
            ' wrote after an insert, decides which activity the update targets.
            mgrAttivita.IDAttivita = lblIDAttivita.Text

            mgrAttivita.Modifica()

            Return True

        Catch ex As Exception

            ' Unlike Salva, this message appends the exception text after a line break.
            MessageBox.Show("Si è verificato un errore nella modifica della tipologia di attività:" & vbCrLf & ex.Message, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

End Class
