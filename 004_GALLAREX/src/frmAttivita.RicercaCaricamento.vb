' Searches activities, lays out the result grid, and moves one activity between the shared
' mgrAttivita object and the form's detail controls. Cerca sends the filter controls to
' mgrAttivita.Ricerca, fills grdAttivita with the result, and formats it through SettaGriglia.
' When rows come back, the first row is selected and ScaricaDati loads it: it reads the id from
' the selected row and calls CaricaAttivita, which first loads mgrAttivita and then copies its
' properties into the controls. SvuotaInterfaccia clears the main fields and hands the
' responsible-procedure section to SvuotaInterfacciaResponsabileProcedimento.
Imports System.Data.SqlClient
Imports GALLAREX.SharedUtils.Validations
Imports System.Math

Partial Public Class frmAttivita
    Inherits GallarexForm

    Public Sub Cerca()

        ' The flag stays False for the whole refill and first-row load, and goes back to True only
        ' after both finish.
        eventoSelezioneGrd = False

        ' The fifteen filter values are passed by position, so their order must match the
        ' parameter order of Ricerca. Text boxes are sent as typed, and combos send their selected
        ' value.
        Fn.GrigliaRiempi(grdAttivita, mgrAttivita.Ricerca(txtFiltroProtocolloGenerale.Text, txtFiltroProtocolloTributi.Text, txtFiltroAnno.Text, Fn.ComboOttieniValore(cmbFiltroResponsabile), Fn.ComboOttieniValore(cmbFiltroAttivitaStato), cbxScadute.Checked, cbxDaFare.Checked, txtFiltroDataScadenza.Text, Fn.ComboOttieniValore(cmbFiltroAttivita), Fn.ComboOttieniValore(cmbFiltroTributo), txtFiltroSoggettoDenominazione.Text, txtFiltroSoggettoCodiceFiscale.Text, txtFiltroDataAssegnazioneDal.Text, txtFiltroDataAssegnazioneAl.Text, Fn.ComboOttieniValore(cmbFiltroSettore)))

        Me.SettaGriglia()

        ' The form is cleared before loading, so if ScaricaDati hits an error the controls stay
        ' empty instead of showing the previously selected activity.
        If grdAttivita.Rows.Count > 0 Then
            grdAttivita.Rows(0).Selected = True
            Me.SvuotaInterfaccia()
            Me.ScaricaDati()
        Else
            Me.SvuotaInterfaccia()
        End If

        eventoSelezioneGrd = True

    End Sub

    Public Sub SettaGriglia()
        ' The id column is hidden but not removed, because ScaricaDati reads the activity id from
        ' cell 0 of the selected row.
        With grdAttivita.Columns("idattivita")
            .HeaderText = "ID"
            .Width = 78
            .Visible = False
        End With

        With grdAttivita.Columns("funzionario")
            .HeaderText = "Responsabile Procedimento"
            .Width = 125
        End With

        With grdAttivita.Columns("referente")
            .HeaderText = "Referente"
            .Width = 100
        End With

        With grdAttivita.Columns("Stato")
            .HeaderText = "Stato"
            .Width = 95
        End With

        With grdAttivita.Columns("tipoattivita")
            .HeaderText = "Tipo attività"
            .Width = 125
        End With

        ' When a sector filter is set, every row shares that sector, and the settore column keeps
        ' its default header and width. Each column here is looked up by name, so a result without
        ' one of these names makes the With block fail on Nothing.
        If Fn.ComboOttieniValore(cmbFiltroSettore) = "" Then
            With grdAttivita.Columns("settore")
                .HeaderText = "Settore"
                .Width = 75
            End With
        End If

        With grdAttivita.Columns("datascadenza")
            .HeaderText = "Data scadenza"
            .Width = 75
        End With

        With grdAttivita.Columns("quantitaoperazioni")
            .HeaderText = "Quant. Oper."
            .Width = 50
        End With

        With grdAttivita.Columns("orepreviste")
            .HeaderText = "Ore Previste"
            .Width = 50
        End With

        With grdAttivita.Columns("soggetto")
            .HeaderText = "Soggetto destinatario"
            .Width = 125
        End With

        With grdAttivita.Columns("Tributo")
            .HeaderText = "Tributo"
            .Width = 125
        End With

        With grdAttivita.Columns("annoriferimento")
            .HeaderText = "Anno riferimento"
            .Width = 125
        End With

        With grdAttivita.Columns("protocollogenerale")
            .HeaderText = "Protocollo generale"
            .Width = 125
        End With

        With grdAttivita.Columns("protocolloufficiotributi")
            .HeaderText = "Protocollo ufficio tributi"
            .Width = 125
        End With

        With grdAttivita.Columns("dataassegnazione")
            .HeaderText = "Data assegnazione"
            .Width = 75
        End With

        With grdAttivita.Columns("datachiusuraattivita")
            .HeaderText = "Data chiusura"
            .Width = 75
        End With
    End Sub

    Public Sub CaricaAttivita(ByVal idatt As String)

        ' Carica must run before the With block, because every property read below comes from the
        ' state it loads into the shared mgrAttivita.
        mgrAttivita.Carica(idatt)
        With mgrAttivita
            lblIDAttivita.Text = .IDAttivita

            txtProtocolloGenerale.Text = .ProtocolloGenerale
            txtDataPresaCarico.Text = .DataPresaCarico
            txtProtocolloUfficioTributi.Text = .ProtocolloUfficioTributi

            Fn.ComboSelezionaValore(cmbAttivita, .AttivitaTipo)
            txtAnnoRiferimento.Text = .AnnoRiferimento

            ' The two user controls are set by user id, while the label keeps the raw
            ' responsible-procedure id.
            cntResponsabileProcedimento.SettaIdUtente(.ResponsabileProcedimento)
            cntReferente.SettaIdUtente(.Referente)
            lblIDResponsabileProcedimento.Text = .ResponsabileProcedimento

            txtDataAssegnazione.Text = .DataAssegnazione
            txtDataScadenza.Text = .DataScadenza
            cbxAttivitaMensile.Checked = .FlagAttivitaMensile

            txtOrePreviste.Text = .OrePreviste
            txtQuantitaOperazioni.Text = .QuantitaOperazioni
            txtDescrizioneOperazioni.Text = .DescrizioneOperazioni
            txtNote.Text = .Note

            Fn.ComboSelezionaValore(cmbTributo, .Tributo)

            Fn.ComboSelezionaValore(cmbAtto, .Atto)

            txtDataInizioAttivita.Text = .DataInizio
            ' The closing date and the state are each shown twice: once in the main section and
            ' once in the responsible-procedure section.
            txtDataChiusuraAttivitaResponsabile.Text = .DataChiusura
            txtDataChiusuraAttivita.Text = .DataChiusura
            Fn.ComboSelezionaValore(cmbStatoAvanzamento, .Stato)
            Fn.ComboSelezionaValore(cmbStatoAvanzamentoResponsabile, .Stato)
            txtNotePratica.Text = .NotePratica
            txtProtocolloAttivitaAssociata.Text = .AttivitaAssociata
            txtSoggettoDestinatarioCodiceFiscale.Text = .SoggettoDestinatarioCodiceFiscale
            txtSoggettoDestinatarioDenominazione.Text = .SoggettoDestinatarioDenominazione
            txtSoggettoDestinatarioIndirizzo.Text = .SoggettoDestinatarioIndirizzo
            txtSoggettoDestinatarioPartitaIva.Text = .SoggettoDestinatarioPartitaIva

            txtRicorrenteSostitutivoCodiceFiscale.Text = .RicorrenteSostitutivoCodiceFiscale
            txtRicorrenteSostitutivoDenominazione.Text = .RicorrenteSostitutivoDenominazione
            txtRicorrenteSostitutivoIndirizzo.Text = .RicorrenteSostitutivoIndirizzo
            txtRicorrenteSostitutivoPartitaIva.Text = .RicorrenteSostitutivoPartitaIva

            txtDifensoreTecnicoCodiceFiscale.Text = .DifensoreTecnicoCodicefiscale
            txtDifensoreTecnicoDenominazione.Text = .DifensoreTecnicoDenominazione
            txtDifensoreTecnicoIndirizzo.Text = .DifensoreTecnicoIndirizzo
            txtDifensoreTecnicoPartitaIva.Text = .DifensoreTecnicoPartitaIva

            txtRappresentanteLegaleCodiceFiscale.Text = .RappresentanteLegaleCodiceFiscale
            txtRappresentanteLegaleDenominazione.Text = .RappresentanteLegaleDenominazione
            txtRappresentanteLegaleIndirizzo.Text = .RappresentanteLegaleIndirizzo
            txtRappresentanteLegalePartitaIva.Text = .RappresentanteLegalePartitaIva

            lblIntestazioneResponsabileProcedimento.Text = cntResponsabileProcedimento.Text
        End With

    End Sub

    Public Sub ScaricaDati()
        Try

            ' With no selected row, the detail controls are emptied instead of loaded.
            If grdAttivita.SelectedRows.Count > 0 Then
                ' Any failure here, including a Nothing cell value or an error raised inside
                ' CaricaAttivita, ends in the catch below. Controls already filled before the
                ' failure keep their values.
                Me.CaricaAttivita(grdAttivita.SelectedRows(0).Cells(0).Value.ToString)
            Else
                Me.SvuotaInterfaccia()
            End If

        Catch ex As Exception
            ' The exception details are not shown, and the form is not cleared here.
            MessageBox.Show("Si è verificato un errore nel caricamento dei dati dell'attività, l'attività potrebbe essere stata eliminata, aggiornare la ricerca")
        End Try
    End Sub

    Public Sub SvuotaInterfaccia()
        lblIDAttivita.Text = ""

        txtProtocolloGenerale.Clear()
        txtDataPresaCarico.Text = ""
        txtProtocolloUfficioTributi.Clear()

        txtAnnoRiferimento.Clear()
        ' The state combos are cleared by text, while the tributo, attività and atto combos below
        ' are cleared by value.
        Fn.ComboSelezionaTesto(cmbStatoAvanzamento, "")
        cbxAttivitaMensile.Checked = False
        txtDataAssegnazione.Text = ""
        txtDataScadenza.Text = ""

        ' Only this closing-date box is cleared here. Its twin in the responsible-procedure
        ' section is cleared by the call at the end.
        txtDataChiusuraAttivita.Text = ""

        txtOrePreviste.Clear()
        txtQuantitaOperazioni.Clear()
        txtDescrizioneOperazioni.Clear()

        txtNote.Clear()

        Fn.ComboSelezionaValore(cmbTributo, "")
        Fn.ComboSelezionaValore(cmbAttivita, "")
        Fn.ComboSelezionaValore(cmbAtto, "")

        ' The user controls are emptied through their own Svuota, and the id label that mirrors
        ' them is reset right after.
        cntResponsabileProcedimento.Svuota()
        cntReferente.Svuota()
        lblIDResponsabileProcedimento.Text = ""

        ' The responsible-procedure fields are cleared by a separate method, so that section can
        ' also be reset on its own.
        Me.SvuotaInterfacciaResponsabileProcedimento()

    End Sub

    ''' <summary>
    ''' Clears every control that CaricaAttivita fills from the start date onward, plus the header
    ''' label. It leaves the main-section fields untouched.
    ''' </summary>
    Public Sub SvuotaInterfacciaResponsabileProcedimento()

        txtDataInizioAttivita.Text = ""
        txtDataChiusuraAttivitaResponsabile.Text = ""
        Fn.ComboSelezionaTesto(cmbStatoAvanzamentoResponsabile, "")

        txtNotePratica.Clear()
        txtProtocolloAttivitaAssociata.Clear()
        txtSoggettoDestinatarioDenominazione.Clear()
        txtSoggettoDestinatarioCodiceFiscale.Clear()
        txtSoggettoDestinatarioPartitaIva.Clear()
        txtSoggettoDestinatarioIndirizzo.Clear()

        txtRicorrenteSostitutivoDenominazione.Clear()
        txtRicorrenteSostitutivoCodiceFiscale.Clear()
        txtRicorrenteSostitutivoPartitaIva.Clear()
        txtRicorrenteSostitutivoIndirizzo.Clear()

        txtDifensoreTecnicoDenominazione.Clear()
        txtDifensoreTecnicoCodiceFiscale.Clear()
        txtDifensoreTecnicoPartitaIva.Clear()
        txtDifensoreTecnicoIndirizzo.Clear()

        txtRappresentanteLegaleDenominazione.Clear()
        txtRappresentanteLegaleCodiceFiscale.Clear()
        txtRappresentanteLegalePartitaIva.Clear()
        txtRappresentanteLegaleIndirizzo.Clear()

        ' The header is cleared separately because it holds text copied from
        ' cntResponsabileProcedimento, not a value of its own.
        lblIntestazioneResponsabileProcedimento.Text = ""

    End Sub

End Class
