' Handles the subsidy request form's commands: four CSV export menu items, the cross-search and
' print buttons, and the New, Edit, Save, Cancel and Delete events raised by CrudContainer1. Each
' export checks the mandatory filters and runs Richieste.Ricerca with its own column list. It
' stops if no rows come back, asks for an optional starting row and a confirmation, and then hands
' the DataTable to a dedicated modal export form. The CRUD handlers take the current record's ID
' from the selected row of grdAgevolazioni. They refresh the grid, the detail controls and the
' command state with Cerca, SvuotaDati, ScaricaDati and AbilitaComandiOggetti. Save copies every
' detail control into a Richieste object and chooses insert or update from the mode the container
' held before the save.
Imports GALLAREX.Enterprise.Agevolazioni

''' <summary>
''' Form per la gestione delle agevolazioni dei tributi comunali
''' </summary>
Partial Public Class frmEnterpriseAgevolazioni
    Inherits GALLAREX.GallarexForm

    ''' <summary>
    ''' Evento click sul pulsante Esportazione CSV CAF
    ''' </summary>
    Private Sub EsportazioneCSVToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EsportazioneCSVToolStripMenuItem.Click
        ' Every export starts with the same mandatory-filter check, and when it returns False
        ' nothing is queried or shown.
        If Not VerificaFiltriObbligatoriEsportazione() Then Return

        Dim RichiesteAgevolaz As New Richieste
        Dim Dati As DataTable
        ' The select list mixes plain columns with DB.IIf and DB.fDateR expressions aliased Tipo
        ' and FDataProtocollo, and the export form receives the table with these aliases as column
        ' names. The filter arguments follow one fixed order in all four export handlers, so a
        ' change to the parameters of Ricerca touches all four calls.
        Dati = RichiesteAgevolaz.Ricerca("IDRichiestaAgevolazione," & DB.IIf("flDomandaPersonalizzata = 'S'", "'Personalizzata'", "''") & _
                                         " AS Tipo,AnnoRiferimento,NumeroProtocollo," & _
                                         DB.fDateR("DataProtocollo") & " AS FDataProtocollo,CodiceFiscale,Cognome,Nome,Indirizzo,fIDAgevolazioneMotivazione,NotaAllegata,fIDAgevolazioneEsito," & _
                                         "flNotificata,NotaEsito,Redditi,Detrazioni,RendimentoPatrimonioMobiliare,PatrimonioMobiliare,DetrazionePatrimonioMobiliare," & _
                                         "PatrimonioImmobiliare,DetrazionePatrimonioImmobiliare,ScalaEquiv,flCompilaISEE,flDomandaPersonalizzata,DescrizioneAgevolazioneEsito,DescrizioneAgevolazioneMotivazione," & _
                                         "DataDomanda,AnnoISEE,NumeroComponentiNucleo,NumeroDiversamenteAbili,DataISEE,AnnoCatasto,CSRendimentoPatrimonioMobiliare,CSDetrazioni," & _
                                         "CSPatrimonioMobiliare,CSDetrazionePatrimonioMobiliare,CSDetrazionePatrimonioImmobiliare,flCalcolaISEECaf,ValoreISEEDichiarazione,MutuoResiduo,MaggiorazioneEntrambiGenitori", _
                                         "AnnoRiferimento,NumeroProtocollo,CodiceFiscale", "", _
                                         txtFiltroAnnoRiferimento.Text, txtFiltroCodiceFiscale.Text, txtFiltroCognome.Text, _
                                         txtFiltroNome.Text, txtFiltroIndirizzo.Text, _
                                         txtFiltroNumProtocollo.Text, txtFiltroDataProtocollo.Text, _
                                             Fn.ComboOttieniValore(cmbFiltroMotivazione), Fn.ComboOttieniValore(cmbFiltroEsito), cmbFiltroDomandaPersonalizzata.Text, cmbFiltroDirezione.Text, cmbFiltroServizio.Text, _
                                         txtFiltroNumeroDomanda.Text, txtFiltroDataDomanda.Text, txtFiltroNumeroComponentiNucleo.Text, cmbFiltroEsitoCalcolatoAutomatico.SelectedIndex, cmbFiltroDatiDelCAF.SelectedIndex, cmbFiltroProvenienza.Text, _
                                         chkFiltroDiversamenteAbili.Checked, chkFiltroDomPresentata.Checked, txtFiltroIdentifIMM.Text, txtFiltroCodUI.Text, "")
        ' An empty result stops here with an information message, so the export form is never
        ' opened with zero rows.
        If Dati.Rows.Count = 0 Then
            MessageBox.Show("Non sono presenti domande di agevolazione/esenzione da esportare in base ai filtri immessi", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' InputBox returns an empty string both when the box is left blank and when Cancel is
        ' pressed, and the prompt treats both as a full export.
        Dim NumRigaPartenza As String = InputBox("Inserire il numero di riga di partenza del report (lasciare vuoto o fare click su annulla per esportarlo completamente)", "Attenzione")
        ' The starting-row phrase is added to the question only when the trimmed text is not empty
        ' and Fn.isLong accepts it. For example, "25" adds " partendo dalla riga 25", while a
        ' blank entry adds nothing. Any answer other than No goes ahead.
        If System.Windows.Forms.MessageBox.Show("Le domande verranno esportate in base ai filtri Anno e Motivazione impostati." & vbCrLf & _
            "Esportare le domande del '" & txtFiltroAnnoRiferimento.Text & "' con motivazione '" & cmbFiltroMotivazione.Text & If(NumRigaPartenza.Trim() <> "" And Fn.isLong(NumRigaPartenza, False), " partendo dalla riga " & NumRigaPartenza, "") & "'?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            ' The motivation value, the year, the result table and the starting-row text are all
            ' set before ShowDialog, because the modal form is shown only once.
            Dim formImport As New frmEnterpriseAgevolazioniEsportCSV
            formImport.IDMotivazione = Fn.ComboOttieniValore(cmbFiltroMotivazione)
            formImport.AnnoRiferimento = txtFiltroAnnoRiferimento.Text
            formImport.DatiExport = Dati
            ' The row text is handed over exactly as typed; the check above only shapes the
            ' confirmation message.
            formImport.NumeroRigPartenza = NumRigaPartenza
            formImport.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is released
            ' explicitly here.
            formImport.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' evento click sul pulsante Esportazione CSV ISEE anziani
    ''' </summary>
    Private Sub EsportazioneISEEToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EsportazioneISEEToolStripMenuItem.Click
        ' Follows the same flow as the CAF export, with a different column list and a different
        ' target form.
        If Not VerificaFiltriObbligatoriEsportazione() Then Return

        Dim RichiesteAgevolaz As New Richieste
        Dim Dati As DataTable
        ' This list is built around the application itself: YEAR(DataDomanda) as AnnoDomanda,
        ' DataDomanda through DB.fDateR as FDataDomanda, plus Stato and Erogato, with no ID or
        ' protocol columns. The second argument is DataDomanda,NumeroDomanda instead of the
        ' AnnoRiferimento,NumeroProtocollo,CodiceFiscale list used by the other three exports.
        Dati = RichiesteAgevolaz.Ricerca("AnnoRiferimento,YEAR(DataDomanda) AS AnnoDomanda,NumeroDomanda," & _
                                         DB.fDateR("DataDomanda") & " AS FDataDomanda,Stato,Erogato,fIDAgevolazioneMotivazione," & _
                                         "DescrizioneAgevolazioneMotivazione,CodiceFiscale,Cognome,Nome,Indirizzo,AnnoISEE," & _
                                         "NumeroComponentiNucleo,NumeroDiversamenteAbili,DataISEE,AnnoCatasto,CSRendimentoPatrimonioMobiliare,CSDetrazioni," & _
                                         "CSPatrimonioMobiliare,CSDetrazionePatrimonioMobiliare,CSDetrazionePatrimonioImmobiliare,flCompilaISEE,Redditi," & _
                                         "RendimentoPatrimonioMobiliare,Detrazioni,PatrimonioMobiliare,DetrazionePatrimonioMobiliare,PatrimonioImmobiliare," & _
                                         "DetrazionePatrimonioImmobiliare,ScalaEquiv,NotaEsito,DescrizioneAgevolazioneEsito,flCalcolaISEECaf,ValoreISEEDichiarazione,MutuoResiduo,MaggiorazioneEntrambiGenitori", _
                                         "DataDomanda,NumeroDomanda", "", txtFiltroAnnoRiferimento.Text, txtFiltroCodiceFiscale.Text, txtFiltroCognome.Text, _
                                         txtFiltroNome.Text, txtFiltroIndirizzo.Text, _
                                         txtFiltroNumProtocollo.Text, txtFiltroDataProtocollo.Text, _
                                             Fn.ComboOttieniValore(cmbFiltroMotivazione), Fn.ComboOttieniValore(cmbFiltroEsito), cmbFiltroDomandaPersonalizzata.Text, cmbFiltroDirezione.Text, cmbFiltroServizio.Text, _
                                         txtFiltroNumeroDomanda.Text, txtFiltroDataDomanda.Text, txtFiltroNumeroComponentiNucleo.Text, cmbFiltroEsitoCalcolatoAutomatico.SelectedIndex, cmbFiltroDatiDelCAF.SelectedIndex, cmbFiltroProvenienza.Text, _
                                         chkFiltroDiversamenteAbili.Checked, chkFiltroDomPresentata.Checked, txtFiltroIdentifIMM.Text, txtFiltroCodUI.Text, "")
        ' The empty-result guard matches the other exports.
        If Dati.Rows.Count = 0 Then
            MessageBox.Show("Non sono presenti domande di agevolazione/esenzione da esportare in base ai filtri immessi", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim NumRigaPartenza As String = InputBox("Inserire il numero di riga di partenza del report (lasciare vuoto o fare click su annulla per esportarlo completamente)", "Attenzione")
        ' The confirmation works as in the CAF export: No cancels, and the row phrase appears only
        ' when Fn.isLong accepts the text.
        If System.Windows.Forms.MessageBox.Show("Le domande verranno esportate in base ai filtri Anno e Motivazione impostati-" & vbCrLf & _
            "Esportare le domande del '" & txtFiltroAnnoRiferimento.Text & "' con motivazione '" & cmbFiltroMotivazione.Text & If(NumRigaPartenza.Trim() <> "" And Fn.isLong(NumRigaPartenza, False), " partendo dalla riga " & NumRigaPartenza, "") & "'?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            ' Each export type has its own form class. The four handlers differ in the column
            ' list, the second Ricerca argument and the class created here.
            Dim formImport As New frmEnterpriseAgevolazioniEsportCSVISEE
            formImport.IDMotivazione = Fn.ComboOttieniValore(cmbFiltroMotivazione)
            formImport.AnnoRiferimento = txtFiltroAnnoRiferimento.Text
            formImport.DatiExport = Dati
            formImport.NumeroRigPartenza = NumRigaPartenza
            formImport.ShowDialog()
            formImport.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' evento click sul pulsante Esportazione CSV Report Comune
    ''' </summary>
    Private Sub EspoerazioneCSVReportComuneToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EspoerazioneCSVReportComuneToolStripMenuItem.Click
        If Not VerificaFiltriObbligatoriEsportazione() Then Return

        Dim RichiesteAgevolaz As New Richieste
        Dim Dati As DataTable
        ' Extends the CAF column list with Direzione, Servizio, NumeroDomanda, Stato,
        ' EsitoCalcolatoAutomatico and Provenienza. It also takes DataDomanda through DB.fDateR as
        ' FDataDomanda instead of the raw column.
        Dati = RichiesteAgevolaz.Ricerca("IDRichiestaAgevolazione," & DB.IIf("flDomandaPersonalizzata = 'S'", "'Personalizzata'", "''") & _
                                         " AS Tipo,AnnoRiferimento,NumeroProtocollo," & _
                                         DB.fDateR("DataProtocollo") & " AS FDataProtocollo,CodiceFiscale,Cognome,Nome,Indirizzo,fIDAgevolazioneMotivazione,NotaAllegata,fIDAgevolazioneEsito," & _
                                         "flNotificata,NotaEsito,Redditi,Detrazioni,RendimentoPatrimonioMobiliare,PatrimonioMobiliare,DetrazionePatrimonioMobiliare," & _
                                         "PatrimonioImmobiliare,DetrazionePatrimonioImmobiliare,ScalaEquiv,flCompilaISEE,flDomandaPersonalizzata,DescrizioneAgevolazioneEsito,DescrizioneAgevolazioneMotivazione," & _
                                         DB.fDateR("DataDomanda") & " FDataDomanda,AnnoISEE,NumeroComponentiNucleo,NumeroDiversamenteAbili,DataISEE,AnnoCatasto,CSRendimentoPatrimonioMobiliare,CSDetrazioni," & _
                                         "CSPatrimonioMobiliare,CSDetrazionePatrimonioMobiliare,CSDetrazionePatrimonioImmobiliare,Direzione,Servizio,NumeroDomanda,Stato,EsitoCalcolatoAutomatico," & _
                                         "flCalcolaISEECaf,ValoreISEEDichiarazione,MutuoResiduo,MaggiorazioneEntrambiGenitori,Provenienza", _
                                         "AnnoRiferimento,NumeroProtocollo,CodiceFiscale", "", _
                                         txtFiltroAnnoRiferimento.Text, txtFiltroCodiceFiscale.Text, txtFiltroCognome.Text, _
                                         txtFiltroNome.Text, txtFiltroIndirizzo.Text, _
                                         txtFiltroNumProtocollo.Text, txtFiltroDataProtocollo.Text, _
                                             Fn.ComboOttieniValore(cmbFiltroMotivazione), Fn.ComboOttieniValore(cmbFiltroEsito), cmbFiltroDomandaPersonalizzata.Text, cmbFiltroDirezione.Text, cmbFiltroServizio.Text, _
                                         txtFiltroNumeroDomanda.Text, txtFiltroDataDomanda.Text, txtFiltroNumeroComponentiNucleo.Text, cmbFiltroEsitoCalcolatoAutomatico.SelectedIndex, cmbFiltroDatiDelCAF.SelectedIndex, cmbFiltroProvenienza.Text, _
                                         chkFiltroDiversamenteAbili.Checked, chkFiltroDomPresentata.Checked, txtFiltroIdentifIMM.Text, txtFiltroCodUI.Text, "")
        If Dati.Rows.Count = 0 Then
            MessageBox.Show("Non sono presenti domande di agevolazione/esenzione da esportare in base ai filtri immessi", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' The starting-row prompt and its empty-on-cancel result work as in the CAF export.
        Dim NumRigaPartenza As String = InputBox("Inserire il numero di riga di partenza del report (lasciare vuoto o fare click su annulla per esportarlo completamente)", "Attenzione")
        If System.Windows.Forms.MessageBox.Show("Le domande verranno esportate in base ai filtri Anno e Motivazione impostati." & vbCrLf & _
            "Esportare le domande del '" & txtFiltroAnnoRiferimento.Text & "' con motivazione '" & cmbFiltroMotivazione.Text & If(NumRigaPartenza.Trim() <> "" And Fn.isLong(NumRigaPartenza, False), " partendo dalla riga " & NumRigaPartenza, "") & "'?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            ' The result table feeds frmEnterpriseAgevolazioniEsportCSVReportComune.
            Dim formImport As New frmEnterpriseAgevolazioniEsportCSVReportComune
            formImport.IDMotivazione = Fn.ComboOttieniValore(cmbFiltroMotivazione)
            formImport.AnnoRiferimento = txtFiltroAnnoRiferimento.Text
            formImport.DatiExport = Dati
            formImport.NumeroRigPartenza = NumRigaPartenza
            formImport.ShowDialog()
            formImport.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' PULSANTE SCHEDA TRIBUTI APERTA SOTTO FORMA DI RICERCA
    ''' </summary>
    Private Sub btnEnterpriseRICalcSist_Click(sender As System.Object, e As System.EventArgs) Handles btnEnterpriseRICalcSist.Click
        ' The tax code must be exactly 16 characters after trimming; any other length stops here
        ' before the cross-search opens.
        If txtCodiceFiscale.Text.Trim().Length <> 16 Then
            MessageBox.Show("Inserire un Codice Fiscale Valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        ' The cross-search is prefilled with this person's tax code and its filter box is
        ' disabled, so the dialog searches only for this code.
        Dim formIncrociata As New frmEnterpriseRicercaIncrociata
        formIncrociata.txtFiltroCodiceFiscale.Text = txtCodiceFiscale.Text
        formIncrociata.txtFiltroCodiceFiscale.Enabled = False
        formIncrociata.ShowDialog()
        formIncrociata.Dispose()
    End Sub

    ''' <summary>
    ''' Gestisce la funzione Annulla della form
    ''' </summary>
    Private Sub CrudContainer1_OnCancelCommand(ByRef result As Boolean) Handles CrudContainer1.OnCancelCommand
        ' Cancel clears the detail with SvuotaDati and then calls ScaricaDati, the same pair that
        ' runs after delete and save.
        SvuotaDati()
        ScaricaDati()

        ' The mode returns to Ricerca before AbilitaComandiOggetti runs, so the command state is
        ' recomputed for search mode.
        CrudContainer1.OperazioneRichiesta = OperazioneRichiestaForm.Ricerca
        AbilitaComandiOggetti()
    End Sub

    ''' <summary>
    ''' Gestisge la funzione Elimina della form
    ''' </summary>
    Private Sub CrudContainer1_OnDeleteCommand(ByRef result As Boolean) Handles CrudContainer1.OnDeleteCommand
        ' With no selected row the command is refused, and result = False reports the refusal back
        ' to CrudContainer1 through the ByRef argument.
        If grdAgevolazioni.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una richiesta di agevolazione da modificare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            result = False
            Return
        End If

        ' Answering No also sets result to False and leaves the record untouched.
        If MessageBox.Show("Eliminare la richiesta di agevolazione selezionata?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
            result = False
            Return
        End If

        Dim Richieste As New Richieste
        ' The ID is read from the IDRichiestaAgevolazione cell of the first selected row, so with
        ' several rows selected only that one is deleted.
        Richieste.Elimina(grdAgevolazioni.SelectedRows(0).Cells("IDRichiestaAgevolazione").Value.ToString)

        ' Cerca reruns the search so the deleted row leaves the grid before the detail is cleared
        ' and refreshed.
        Cerca()
        SvuotaDati()
        ScaricaDati()
    End Sub

    ''' <summary>
    ''' Gestisce la funzione Modifica sulla form
    ''' </summary>
    Private Sub CrudContainer1_OnEditCommand(ByRef result As Boolean) Handles CrudContainer1.OnEditCommand
        ' Edit only checks that a row is selected and then calls AbilitaComandiOggetti; no data is
        ' read here.
        If grdAgevolazioni.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una richiesta di agevolazione da modificare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            result = False
            Return
        End If
        AbilitaComandiOggetti()
    End Sub

    ''' <summary>
    ''' Gestisce la funzione Conferma della form
    ''' </summary>
    Private Sub CrudContainer1_OnSaveCommand(ByRef result As Boolean) Handles CrudContainer1.OnSaveCommand
        ' ControllaDati gates the save. When it returns False, the container is told the save
        ' failed and no object is built.
        If Not ControllaDati() Then
            result = False
            Return
        End If

        'Salva dati
        Dim wRic As New Richieste
        ' Values are copied straight from the control text with no conversion here, including
        ' amounts and dates.
        With wRic
            .AnnoRiferimento = txtAnnoRiferimento.Text
            .NumProtocollo = txtNumProtocollo.Text
            .DataProtocollo = txtDataProtocollo.Text
            .CodiceFiscale = txtCodiceFiscale.Text
            .Cognome = txtCognome.Text
            .Nome = txtNome.Text
            .Indirizzo = txtIndirizzo.Text
            .Motivazione = Fn.ComboOttieniValore(cmbMotivazione)
            .Note = txtNote.Text
            .EsitoStato = Fn.ComboOttieniValore(cmbEsito)
            .EsitoNote = txtEsitoNote.Text
            ' Most yes/no flags are stored as "S" or "N", and DomandaPersonalizzata and
            ' flMaggiorazioneEntrambiGenitori get the same letters through IIf.
            .EsitoNotificato = If(chkEsitoNotificata.Checked, "S", "N")
            .Reddito = txtRedditi.Text
            .Detrazione = txtDetrazioni.Text
            .RendimentoPatrimonioMobiliare = txtRendPatrMob.Text
            .PatrimonioMobiliare = txtPatrMobil.Text
            .DetrazionePatrimonioMobiliare = txtDetrPatrMob.Text
            .PatrimonioImmobiliare = txtPatrimImmob.Text
            .DetrazionePatrimonioImmobiliare = txtDetrPatrImmob.Text
            .ScalaEquivalenza = txtScalaEquivalenza.Text
            .AnnoISEE = txtAnnoISEE.Text
            .DataISEE = txtDataISEE.Text
            .CompilaISEE = If(chkCompilaDichiarazione.Checked, "S", "N")
            .DomandaPersonalizzata = IIf(chkDomandaPersonalizzata.Checked, "S", "N")
            .NumeroDomanda = txtNumeroDomanda.Text
            .DataDomanda = txtDataDomanda.Text
            .Direzione = cmbDirezione.Text
            .Provenienza = cmbProvenienza.Text
            .Servizio = cmbServizio.Text
            .DataNascita = txtDataNascita.Text
            .Sesso = txtSesso.Text
            .StatoCivile = cmbStatoCivile.Text
            .Stato = cmbStato.Text
            .NumeroComponentiNucleo = txtNumeroComponentiNucleo.Text
            .NumeroDiversamenteAbili = txtNumeroDiversamenteAbili.Text
            .Erogato = txtErogato.Text
            .CSRedditi = txtCSRedditi.Text
            .CSRendimentoPatrimonioMobiliare = txtCSRendPatrMob.Text
            .CSDetrazioni = txtCSDetrazioni.Text
            .CSPatrimonioMobiliare = txtCSPatrMobil.Text
            .CSDetrazionePatrimonioMobiliare = txtCSDetrPatrMob.Text
            .CSPatrimonioImmobiliare = txtCSPatrimImmob.Text
            .CSDetrazionePatrimonioImmobiliare = txtCSDetrPatrImmob.Text
            .CSScalaEquiv = txtCSScalaEquivalenza.Text
            .CSScalaEquiv = txtCSScalaEquivalenza.Text
            .AnnoCatasto = txtAnnoCatasto.Text
            ' The selected index is stored as text: the first item gives "0", and no selection
            ' gives "-1".
            .EsitoCalcolatoAutomatico = cmbEsitoCalcolatoAutomatico.SelectedIndex.ToString
            .CodiceFiscaleGenitore = txtCodiceFiscaleGenitore.Text
            .RecapitoTelefonico = txtRecapitoTelefonico.Text
            .ValoreISEEDichiarazione = txtISEE.Text
            .CanoneLocazione = txtCanoneLocazione.Text
            .MutuoResiduo = txtMutuoResiduo.Text
            .flCalcolaISEE = If(chkCAFCalcolaISEE.Checked, "S", "N")
            .flMaggiorazioneEntrambiGenitori = IIf(chkMaggiorazioneEntrambiGenit.Checked, "S", "N")
            ' DomandaPresentata uses "SI" or "NO" rather than the single letters used for the
            ' other flags.
            .DomandaPresentata = If(chkDomPresentata.Checked, "SI", "NO")
            .IdentificativoImmobile = txtIdentifIMM.Text
            .CodiceUI = txtCodUI.Text
            ' ConiugeAssociato is also set to "SI" or "NO", from chkCSConConiuge.
            If chkCSConConiuge.Checked Then
                .ConiugeAssociato = "SI"
            Else
                .ConiugeAssociato = "NO"
            End If

        End With

        Dim newID As String = String.Empty
        ' Insert or update is chosen from OldOperazioneRichiesta, the mode the container held
        ' before Save was pressed. If that mode was neither Nuovo nor Modifica, nothing is written
        ' and newID stays empty.
        If CrudContainer1.OldOperazioneRichiesta = OperazioneRichiestaForm.Nuovo Then
            ' The value returned by Inserisci is kept so the new row can be selected after the
            ' grid reloads.
            newID = wRic.Inserisci()
        ElseIf CrudContainer1.OldOperazioneRichiesta = OperazioneRichiestaForm.Modifica Then
            ' For an update, the ID comes from the selected grid row and is read before Cerca
            ' reloads the grid.
            newID = grdAgevolazioni.SelectedRows(0).Cells("IDRichiestaAgevolazione").Value.ToString

            wRic.Modifica(grdAgevolazioni.SelectedRows(0).Cells("IDRichiestaAgevolazione").Value.ToString)
        End If

        ' Cerca reloads the grid so the saved values appear. The saved record is then selected
        ' again by its ID, which has to come after the reload.
        Cerca()

        Fn.GrigliaSelezionaValore(grdAgevolazioni, "IDRichiestaAgevolazione", newID)

        ' The detail is cleared and ScaricaDati runs only after the row has been reselected.
        SvuotaDati()
        ScaricaDati()

        AbilitaComandiOggetti()
    End Sub

    ''' <summary>
    ''' Gestisce la funzione Nuovo della form
    ''' </summary>
    Private Sub CrudContainer1_OnNewCommand(ByRef result As Boolean) Handles CrudContainer1.OnNewCommand
        ' A new request starts from empty controls, with the reference year set to the current
        ' year and the protocol date set to today's short date in the current culture's format.
        SvuotaDati()
        txtAnnoRiferimento.Text = DateTime.Now.Year.ToString
        txtDataProtocollo.Text = DateTime.Now.ToShortDateString
        AbilitaComandiOggetti()
    End Sub

    ''' <summary>
    ''' Evento che visualizza avviso su errore di anno in caso di invalid value
    ''' </summary>
    Private Sub pbxAnnoWarning_Click(sender As System.Object, e As System.EventArgs) Handles pbxAnnoWarning.Click
        ' The warning icon's tooltip text is reused as the message, so the text set on ToolTip1 is
        ' the only source of this warning.
        MessageBox.Show(ToolTip1.GetToolTip(pbxAnnoWarning), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' Quando viene selezionato verifica se calcolare o meno CSISEE autom
    ''' </summary>
    Private Sub chkCAFCalcolaISEE_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkCAFCalcolaISEE.CheckedChanged
        ' Exactly one of the two ISEE boxes is visible: checked shows txtISEECalcolato and
        ' unchecked shows txtISEE. Save reads txtISEE in either case.
        txtISEE.Visible = Not chkCAFCalcolaISEE.Checked
        txtISEECalcolato.Visible = chkCAFCalcolaISEE.Checked
    End Sub

    ''' <summary>
    ''' Stampa la richiesta selezionata
    ''' </summary>
    Private Sub btnStampa_Click(sender As System.Object, e As System.EventArgs) Handles btnStampa.Click
        ' Printing needs a selected row; with none, only a message is shown.
        If grdAgevolazioni.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una richiesta di agevolazione da stampare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim Richieste As New Richieste
        ' The button is disabled while StampaRiepilogo runs, so another click cannot start a
        ' second print, and it is re-enabled afterwards.
        btnStampa.Enabled = False
        Richieste.StampaRiepilogo(grdAgevolazioni.SelectedRows(0).Cells("IDRichiestaAgevolazione").Value.ToString)
        btnStampa.Enabled = True
    End Sub

    ''' <summary>
    ''' evento click sul pulsante Esportazione CSV Report Comune Dettaglio Redditi
    ''' </summary>
    Private Sub EsportazioneCSVReportComuneToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EsportazioneCSVReportComuneToolStripMenuItem.Click
        If Not VerificaFiltriObbligatoriEsportazione() Then Return

        Dim RichiesteAgevolaz As New Richieste
        Dim Dati As DataTable
        ' The column list is the one from the Report Comune export plus ConiugeAssociato.
        Dati = RichiesteAgevolaz.Ricerca("IDRichiestaAgevolazione," & DB.IIf("flDomandaPersonalizzata = 'S'", "'Personalizzata'", "''") & _
                                         " AS Tipo,AnnoRiferimento,NumeroProtocollo,ConiugeAssociato," & _
                                         DB.fDateR("DataProtocollo") & " AS FDataProtocollo,CodiceFiscale,Cognome,Nome,Indirizzo,fIDAgevolazioneMotivazione,NotaAllegata,fIDAgevolazioneEsito," & _
                                         "flNotificata,NotaEsito,Redditi,Detrazioni,RendimentoPatrimonioMobiliare,PatrimonioMobiliare,DetrazionePatrimonioMobiliare," & _
                                         "PatrimonioImmobiliare,DetrazionePatrimonioImmobiliare,ScalaEquiv,flCompilaISEE,flDomandaPersonalizzata,DescrizioneAgevolazioneEsito,DescrizioneAgevolazioneMotivazione," & _
                                         DB.fDateR("DataDomanda") & " FDataDomanda,AnnoISEE,NumeroComponentiNucleo,NumeroDiversamenteAbili,DataISEE,AnnoCatasto,CSRendimentoPatrimonioMobiliare,CSDetrazioni," & _
                                         "CSPatrimonioMobiliare,CSDetrazionePatrimonioMobiliare,CSDetrazionePatrimonioImmobiliare,Direzione,Servizio,NumeroDomanda,Stato,EsitoCalcolatoAutomatico," & _
                                         "flCalcolaISEECaf,ValoreISEEDichiarazione,MutuoResiduo,MaggiorazioneEntrambiGenitori,Provenienza", _
                                         "AnnoRiferimento,NumeroProtocollo,CodiceFiscale", "", _
                                         txtFiltroAnnoRiferimento.Text, txtFiltroCodiceFiscale.Text, txtFiltroCognome.Text, _
                                         txtFiltroNome.Text, txtFiltroIndirizzo.Text, _
                                         txtFiltroNumProtocollo.Text, txtFiltroDataProtocollo.Text, _
                                             Fn.ComboOttieniValore(cmbFiltroMotivazione), Fn.ComboOttieniValore(cmbFiltroEsito), cmbFiltroDomandaPersonalizzata.Text, cmbFiltroDirezione.Text, cmbFiltroServizio.Text, _
                                         txtFiltroNumeroDomanda.Text, txtFiltroDataDomanda.Text, txtFiltroNumeroComponentiNucleo.Text, cmbFiltroEsitoCalcolatoAutomatico.SelectedIndex, cmbFiltroDatiDelCAF.SelectedIndex, cmbFiltroProvenienza.Text, _
                                         chkFiltroDiversamenteAbili.Checked, chkFiltroDomPresentata.Checked, txtFiltroIdentifIMM.Text, txtFiltroCodUI.Text, "")
        If Dati.Rows.Count = 0 Then
            MessageBox.Show("Non sono presenti domande di agevolazione/esenzione da esportare in base ai filtri immessi", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim NumRigaPartenza As String = InputBox("Inserire il numero di riga di partenza del report (lasciare vuoto o fare click su annulla per esportarlo completamente)", "Attenzione")
        If System.Windows.Forms.MessageBox.Show("Le domande verranno esportate in base ai filtri Anno e Motivazione impostati." & vbCrLf & _
            "Esportare le domande del '" & txtFiltroAnnoRiferimento.Text & "' con motivazione '" & cmbFiltroMotivazione.Text & If(NumRigaPartenza.Trim() <> "" And Fn.isLong(NumRigaPartenza, False), " partendo dalla riga " & NumRigaPartenza, "") & "'?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then
            ' The result table feeds
            ' frmEnterpriseAgevolazioniEsportCSVReportComuneDettaglioRedditi.
            Dim formImport As New frmEnterpriseAgevolazioniEsportCSVReportComuneDettaglioRedditi
            formImport.IDMotivazione = Fn.ComboOttieniValore(cmbFiltroMotivazione)
            formImport.AnnoRiferimento = txtFiltroAnnoRiferimento.Text
            formImport.DatiExport = Dati
            formImport.NumeroRigPartenza = NumRigaPartenza
            formImport.ShowDialog()
            formImport.Dispose()
        End If
    End Sub

    Private Sub frmEnterpriseAgevolazioni_Closed(sender As Object, e As System.EventArgs) Handles Me.Closed
        ' myRdiDaServire is set to Nothing when the form closes.
        myRdiDaServire = Nothing
        ' Mono empties the grid while the window is disposed: the detail is not reloaded into controls already disposed.
        RemoveHandler grdAgevolazioni.SelectionChanged, AddressOf grdAgevolazioni_SelectionChanged
    End Sub

End Class
