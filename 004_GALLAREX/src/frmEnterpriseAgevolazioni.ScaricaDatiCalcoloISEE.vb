' Loads one agevolazione request into the form and recomputes the ISEE indicator from the
' declaration fields. ScaricaDati reads the record selected in grdAgevolazioni, fills the
' controls, and then calls CalcolaISEE and CalcolaCsISEE. CalcolaISEE runs as a chain: CalcolaISR
' and CalcolaISP write their totals into text boxes, CalcolaISE reads those boxes back, and
' CalcolaISEE divides the result by the equivalence scale. Changing the reference year or the
' motivation reloads the requirements and the control-parameter summary for that pair.
' ControllaDati validates the form in a fixed order and stops at the first problem.
Imports GALLAREX.DataAccess
Imports GALLAREX.Fn
Imports System.Math
Imports GALLAREX.Enterprise.Agevolazioni

Partial Public Class frmEnterpriseAgevolazioni
    Inherits GallarexForm

    ''' <summary>
    ''' Fills the whole form from the database record of the first selected grid row, then
    ''' recomputes the derived totals and runs the verification link handler.
    ''' </summary>
    Public Sub ScaricaDati()
        ' With no selected row there is no ID to look up, so the form is left as it is.
        If grdAgevolazioni.SelectedRows.Count = 0 Then Exit Sub

        Dim oBE = New Enterprise.Agevolazioni.Richieste

        ' Comma-separated column list passed to Ricerca. Every column read from dt below must
        ' appear here, or the row lookup by name fails.
        Dim strCampi As String = "IDRichiestaAgevolazione"
        strCampi += ",AnnoRiferimento"
        strCampi += ", NumeroProtocollo"
        strCampi += ", DataProtocollo"
        strCampi += ", CodiceFiscale"
        strCampi += ", Cognome"
        strCampi += ", Nome"
        strCampi += ", Indirizzo"
        strCampi += ", fIDAgevolazioneMotivazione"
        strCampi += ", NotaAllegata"
        strCampi += ", fIDAgevolazioneEsito"
        strCampi += ", flNotificata"
        strCampi += ", NotaEsito"
        strCampi += ", Redditi"
        strCampi += ", Detrazioni"
        strCampi += ", RendimentoPatrimonioMobiliare"
        strCampi += ", PatrimonioMobiliare"
        strCampi += ", DetrazionePatrimonioMobiliare"
        strCampi += ", PatrimonioImmobiliare"
        strCampi += ", DetrazionePatrimonioImmobiliare"
        strCampi += ", ScalaEquiv"
        strCampi += ", flCompilaISEE"
        strCampi += ", flDomandaPersonalizzata"
        strCampi += ", NumeroDomanda"
        strCampi += ", DataDomanda"
        strCampi += ", Direzione"
        strCampi += ", Servizio"
        strCampi += ", DataNascita"
        strCampi += ", Sesso"
        strCampi += ", StatoCivile"
        strCampi += ", NumeroComponentiNucleo"
        strCampi += ", CSRedditi"
        strCampi += ", CSRendimentoPatrimonioMobiliare"
        strCampi += ", CSDetrazioni"
        strCampi += ", CSPatrimonioMobiliare"
        strCampi += ", CSDetrazionePatrimonioMobiliare"
        strCampi += ", CSPatrimonioImmobiliare"
        strCampi += ", CSDetrazionePatrimonioImmobiliare"
        strCampi += ", CSScalaEquiv"
        strCampi += ", NumeroDiversamenteAbili"
        strCampi += ", Erogato"
        strCampi += ", Stato"
        strCampi += ", AnnoISEE"
        strCampi += ", AnnoCatasto"
        strCampi += ", EsitoCalcolatoAutomatico"
        strCampi += ", DataISEE"
        strCampi += ", CodiceFiscaleGenitore"
        strCampi += ", RecapitoTelefonico"
        strCampi += ", Provenienza"
        strCampi += ", MutuoResiduo"
        strCampi += ", ValoreISEEDichiarazione"
        strCampi += ", MaggiorazioneEntrambiGenitori"
        strCampi += ", CanoneLocazione"
        strCampi += ", flCalcolaISEECaf "
        strCampi += ", DomandaPresentata"
        strCampi += ", IdentifImm"
        strCampi += ", CodUI"
        strCampi += ", ConiugeAssociato"

        ' Searches by the selected row's IDRichiestaAgevolazione, passed as the third argument.
        ' Every other filter is passed as empty, zero or False, so only the ID narrows the result.
        Dim dt = oBE.Ricerca(strCampi, "", grdAgevolazioni.SelectedRows(0).Cells("IDRichiestaAgevolazione").Value.ToString, "", "", "", "", "", "", "", "", "", "", "", "", "", "", "", 0, 0, "", False, False, "", "", "")

        ' If no record matches, nothing is filled and the form keeps its previous contents.
        If dt.Rows.Count > 0 Then

            ' Set before any field is filled. Its CheckedChanged handler clears the declaration
            ' data when the box becomes unchecked, and running it first means that clearing cannot
            ' erase the values loaded below.
            chkCompilaDichiarazione.Checked = dt.Rows(0)("flCompilaISEE").ToString = "S"

            ' Assigning Text fires txtAnnoRiferimento.TextChanged, so the requirements and the
            ' parameter summary reload against the motivation that is selected at this point.
            txtAnnoRiferimento.Text = dt.Rows(0)("AnnoRiferimento").ToString
            txtNumProtocollo.Text = dt.Rows(0)("NumeroProtocollo").ToString
            txtDataProtocollo.Text = dt.Rows(0)("DataProtocollo").ToString

            chkDomandaPersonalizzata.Checked = dt.Rows(0)("flDomandaPersonalizzata").ToString = "S"
            ' Accepts either "S" or "SI", ignoring case. The other flags in this method match only
            ' an exact "S".
            chkDomPresentata.Checked = dt.Rows(0)("DomandaPresentata").ToString.ToUpper = "S" Or dt.Rows(0)("DomandaPresentata").ToString.ToUpper = "SI"

            txtCodiceFiscale.Text = dt.Rows(0)("CodiceFiscale").ToString
            txtCognome.Text = dt.Rows(0)("Cognome").ToString
            txtNome.Text = dt.Rows(0)("Nome").ToString
            txtIndirizzo.Text = dt.Rows(0)("Indirizzo").ToString
            txtNote.Text = dt.Rows(0)("NotaAllegata").ToString

            ' Selects the combo item whose value matches the stored ID; the matching rule belongs
            ' to ComboSelezionaValore.
            ComboSelezionaValore(cmbMotivazione, dt.Rows(0)("fIDAgevolazioneMotivazione").ToString)
            ComboSelezionaValore(cmbEsito, dt.Rows(0)("fIDAgevolazioneEsito").ToString)

            txtEsitoNote.Text = dt.Rows(0)("NotaEsito").ToString
            chkEsitoNotificata.Checked = dt.Rows(0)("flNotificata").ToString = "S"

            ' Amounts pass through FormattaImporti so they appear in the same format that
            ' txtImporto_Leave applies when the user edits them.
            txtRedditi.Text = FormattaImporti(dt.Rows(0)("Redditi").ToString)
            txtRendPatrMob.Text = FormattaImporti(dt.Rows(0)("RendimentoPatrimoniomobiliare").ToString)
            txtDetrazioni.Text = FormattaImporti(dt.Rows(0)("Detrazioni").ToString)
            txtPatrMobil.Text = FormattaImporti(dt.Rows(0)("PatrimonioMobiliare").ToString)
            txtDetrPatrMob.Text = FormattaImporti(dt.Rows(0)("DetrazionePatrimonioMobiliare").ToString)
            txtPatrimImmob.Text = FormattaImporti(dt.Rows(0)("PatrimonioImmobiliare").ToString)
            txtDetrPatrImmob.Text = FormattaImporti(dt.Rows(0)("DetrazionePatrimonioImmobiliare").ToString)
            txtScalaEquivalenza.Text = FormattaImporti(dt.Rows(0)("ScalaEquiv").ToString)

            txtAnnoISEE.Text = dt.Rows(0)("AnnoISEE").ToString
            txtDataISEE.Text = dt.Rows(0)("DataISEE").ToString
            txtAnnoCatasto.Text = dt.Rows(0)("AnnoCatasto").ToString

            ' A blank stored value selects index 3. Any other value is converted with cnInt and
            ' used directly as the item index, so the stored number must be a valid position in
            ' cmbEsitoCalcolatoAutomatico.
            cmbEsitoCalcolatoAutomatico.SelectedIndex = If(dt.Rows(0)("EsitoCalcolatoAutomatico").ToString.Trim = "", 3, cnInt(dt.Rows(0)("EsitoCalcolatoAutomatico").ToString.Trim))

            txtNumeroDomanda.Text = dt.Rows(0)("NumeroDomanda").ToString
            txtDataDomanda.Text = dt.Rows(0)("DataDomanda").ToString
            cmbDirezione.Text = dt.Rows(0)("Direzione").ToString
            cmbServizio.Text = dt.Rows(0)("Servizio").ToString
            cmbStato.Text = dt.Rows(0)("Stato").ToString

            cmbProvenienza.Text = dt.Rows(0)("Provenienza").ToString
            txtIdentifIMM.Text = dt.Rows(0)("IdentifImm").ToString
            txtCodUI.Text = dt.Rows(0)("CodUI").ToString

            ' Only the exact text "SI" checks the box. Null, empty, "S" or any other value leaves
            ' it unchecked.
            If Not String.IsNullOrEmpty(dt.Rows(0)("ConiugeAssociato").ToString) Then
                If dt.Rows(0)("ConiugeAssociato").ToString = "SI" Then
                    chkCSConConiuge.Checked = True
                Else
                    chkCSConConiuge.Checked = False
                End If
            Else
                chkCSConConiuge.Checked = False
            End If

            txtDataNascita.Text = dt.Rows(0)("DataNascita").ToString
            txtSesso.Text = dt.Rows(0)("Sesso").ToString
            cmbStatoCivile.Text = dt.Rows(0)("StatoCivile").ToString

            txtNumeroComponentiNucleo.Text = dt.Rows(0)("NumeroComponentiNucleo").ToString
            txtNumeroDiversamenteAbili.Text = dt.Rows(0)("NumeroDiversamenteAbili").ToString
            txtErogato.Text = dt.Rows(0)("Erogato").ToString

            txtCodiceFiscaleGenitore.Text = dt.Rows(0)("CodiceFiscaleGenitore").ToString
            txtRecapitoTelefonico.Text = dt.Rows(0)("RecapitoTelefonico").ToString

            chkMaggiorazioneEntrambiGenit.Checked = dt.Rows(0)("MaggiorazioneEntrambiGenitori").ToString = "S"
            chkCAFCalcolaISEE.Checked = dt.Rows(0)("flCalcolaISEECaf").ToString = "S"

            txtCanoneLocazione.Text = FormattaImporti(dt.Rows(0)("CanoneLocazione").ToString)

            txtMutuoResiduo.Text = FormattaImporti(dt.Rows(0)("MutuoResiduo").ToString)
            txtISEE.Text = FormattaImporti(dt.Rows(0)("ValoreISEEDichiarazione").ToString)

            txtCSRedditi.Text = FormattaImporti(dt.Rows(0)("CSRedditi").ToString)
            txtCSRendPatrMob.Text = FormattaImporti(dt.Rows(0)("CSRendimentoPatrimonioMobiliare").ToString)
            txtCSDetrazioni.Text = FormattaImporti(dt.Rows(0)("CSDetrazioni").ToString)
            txtCSPatrMobil.Text = FormattaImporti(dt.Rows(0)("CSPatrimonioMobiliare").ToString)
            txtCSDetrPatrMob.Text = FormattaImporti(dt.Rows(0)("CSDetrazionePatrimonioMobiliare").ToString)
            txtCSPatrimImmob.Text = FormattaImporti(dt.Rows(0)("CSPatrimonioImmobiliare").ToString)
            txtCSDetrPatrImmob.Text = FormattaImporti(dt.Rows(0)("CSDetrazionePatrimonioImmobiliare").ToString)
            txtCSScalaEquivalenza.Text = FormattaImporti(dt.Rows(0)("CSScalaEquiv").ToString)

            ' Programmatic Text assignments do not raise the Leave events that normally trigger
            ' recalculation, so both ISEE chains are run explicitly once every input is loaded.
            CalcolaISEE()
            CalcolaCsISEE()

            ' Calls the verification link's click handler directly, with Nothing as the event
            ' arguments, so it runs on the freshly loaded data.
            lnkVerifica_LinkClicked(lnkVerifica, Nothing)

        End If

    End Sub

    ''' <summary>
    ''' Shows the control parameters configured for the entered year and the selected motivation in
    ''' the summary labels.
    ''' </summary>
    Public Sub InizializzaRiepilogoParametriControllo()
        ' Every label is reset to "-" first, so a missing year or a failed load never leaves
        ' values from an earlier year or motivation on screen.
        lblRiepMaxAnnDetrCanoneLocaz.Text = "-"
        lblRiepMaxAnnDetrPatrImmob.Text = "-"
        lblRiepDetrMaxRendPatrMob.Text = "-"
        lblRiepDetrPatrMobiliare.Text = "-"

        ' Parameters are looked up only when the trimmed year has exactly four characters and
        ' isLong accepts it.
        If txtAnnoRiferimento.Text.Trim.Length = 4 AndAlso isLong(txtAnnoRiferimento.Text, False) Then
            Dim oParametri = New RequisitoParametriControllo()
            oParametri.Carica(txtAnnoRiferimento.Text, ComboOttieniValore(cmbMotivazione))

            ' Each parameter is shown only if isDouble accepts it; otherwise its label stays "-".
            lblRiepMaxAnnDetrCanoneLocaz.Text = If(isDouble(oParametri.DetrazioneMassimaLocazioni), FormattaImportiVisualizza(oParametri.DetrazioneMassimaLocazioni), "-")
            lblRiepMaxAnnDetrPatrImmob.Text = If(isDouble(oParametri.DetrazioneMinimaPatrimonioImmobiliare), FormattaImportiVisualizza(oParametri.DetrazioneMinimaPatrimonioImmobiliare), "-")
            ' This value is a percentage, so it is formatted with FormattaVirgola rather than with
            ' the amount formatter used on the other labels.
            lblRiepDetrMaxRendPatrMob.Text = If(isDouble(oParametri.RenditaPatrimonioMobiliarePercentuale), FormattaVirgola(oParametri.RenditaPatrimonioMobiliarePercentuale), "-")
            lblRiepDetrPatrMobiliare.Text = If(isDouble(oParametri.DetrazioneMassimaPatrimonioMobiliare), FormattaImportiVisualizza(oParametri.DetrazioneMassimaPatrimonioMobiliare), "-")
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for a motivation change and for edits to or leaving the reference year. It
    ''' refreshes both the requirements list and the parameter summary.
    ''' </summary>
    Private Sub txtAnnoRiferimentocmbMotivazione_TextChangedLeaveSelectedIndexChanging(sender As Object, e As System.EventArgs) Handles cmbMotivazione.SelectedIndexChanged, txtAnnoRiferimento.TextChanged, txtAnnoRiferimento.Leave
        Try
            ' The warning icon is hidden before the reload, so a later successful reload removes
            ' the warning from an earlier failure.
            pbxAnnoWarning.Visible = False
            InizializzaRequisiti()
            InizializzaRiepilogoParametriControllo()

        Catch ex As System.Exception
            ' Any exception from the two loads is shown as a warning icon, with the exception
            ' message as its tooltip, instead of interrupting the user.
            pbxAnnoWarning.Visible = True
            ToolTip1.SetToolTip(pbxAnnoWarning, ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the requirements list for the current motivation and reference year.
    ''' </summary>
    Public Sub InizializzaRequisiti()
        ' Clears the list first, so it stays empty when the motivation is blank or the year is not
        ' a valid four-digit number.
        MostraRequisiti(Nothing)
        If ComboOttieniValore(cmbMotivazione) <> "" Then
            If txtAnnoRiferimento.Text.Trim.Length = 4 AndAlso isLong(txtAnnoRiferimento.Text, False) Then
                Dim oBE = New Enterprise.Agevolazioni.Richieste
                ' The three Boolean flags are passed exactly as they stand; their meaning is
                ' defined by OttieniRequisiti.
                MostraRequisiti(oBE.OttieniRequisiti(ComboOttieniValore(cmbMotivazione), txtAnnoRiferimento.Text, True, False, False))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the form in a fixed order: required fields first (year, protocol number, protocol
    ''' date, fiscal code, motivation, surname), then formats. At the first failure it shows a
    ''' message, moves focus to the field and returns False. The number and amount fields may be
    ''' left empty and are checked only when filled; the fiscal code must be exactly 16 characters
    ''' after trimming.
    ''' </summary>
    Function ControllaDati() As Boolean
        If txtAnnoRiferimento.Text.Trim = "" Then
            MessageBox.Show("Digitare l'anno di riferimento", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoRiferimento.Focus()
            Return False

        ElseIf txtNumProtocollo.Text.Trim = "" Then
            MessageBox.Show("Digitare il numero di protocollo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNumProtocollo.Focus()
            Return False

        ElseIf txtDataProtocollo.Text.Trim = "" Then
            MessageBox.Show("Digitare la data del protocollo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataProtocollo.Focus()
            Return False

        ElseIf txtCodiceFiscale.Text.Trim = "" Then
            MessageBox.Show("Digitare il codice fiscale", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodiceFiscale.Focus()
            Return False

        ElseIf ComboOttieniValore(cmbMotivazione) = "" Then
            MessageBox.Show("Selezionare una motivazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbMotivazione.Focus()
            Return False

        ElseIf txtCognome.Text.Trim = "" Then
            MessageBox.Show("Digitare il cognome", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCognome.Focus()
            Return False

        ElseIf isLong(txtAnnoRiferimento.Text, False) = False Then
            MessageBox.Show("Anno di riferimento non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoRiferimento.Focus()
            Return False

        ElseIf Fn.IsDate(txtDataProtocollo.Text, Fn.FormatoData.Completo) = False Then
            MessageBox.Show("Data del protocollo non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDataProtocollo.Focus()
            Return False

        ElseIf txtCodiceFiscale.Text.Trim.Length <> 16 Then
            MessageBox.Show("Codice fiscale non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCodiceFiscale.Focus()
            Return False

        ElseIf txtNumeroComponentiNucleo.Text.Trim <> "" And isLong(txtNumeroComponentiNucleo.Text, False) = False Then
            MessageBox.Show("Numero componenti nucleo non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNumeroComponentiNucleo.Focus()
            Return False

        ElseIf txtNumeroDiversamenteAbili.Text.Trim <> "" And isLong(txtNumeroDiversamenteAbili.Text, False) = False Then
            MessageBox.Show("Numero diversamenti abili non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtNumeroDiversamenteAbili.Focus()
            Return False

        ElseIf txtErogato.Text.Trim <> "" And isDouble(txtErogato.Text) = False Then
            MessageBox.Show("Valore erogato non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtErogato.Focus()
            Return False

        ElseIf txtRedditi.Text.Trim <> "" And isDouble(txtRedditi.Text) = False Then
            MessageBox.Show("Valore dei redditi non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtRedditi.Focus()
            Return False

        ElseIf txtRendPatrMob.Text.Trim <> "" And isDouble(txtRendPatrMob.Text) = False Then
            MessageBox.Show("Valore della rendimento patrimonio mobiliare non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtRendPatrMob.Focus()
            Return False

        ElseIf txtDetrazioni.Text.Trim <> "" And isDouble(txtDetrazioni.Text) = False Then
            MessageBox.Show("Valore della detrazione non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDetrazioni.Focus()
            Return False

        ElseIf txtPatrMobil.Text.Trim <> "" And isDouble(txtPatrMobil.Text) = False Then
            MessageBox.Show("Valore del patrimonio mobiliare non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPatrMobil.Focus()
            Return False

        ElseIf txtDetrPatrMob.Text.Trim <> "" And isDouble(txtDetrPatrMob.Text) = False Then
            MessageBox.Show("Valore detrazione patrimonio mobiliare non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDetrPatrMob.Focus()
            Return False

        ElseIf txtPatrimImmob.Text.Trim <> "" And isDouble(txtPatrimImmob.Text) = False Then
            MessageBox.Show("Valore del patrimonio immobiliare non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPatrimImmob.Focus()
            Return False

        ElseIf txtDetrPatrImmob.Text.Trim <> "" And isDouble(txtDetrPatrImmob.Text) = False Then
            MessageBox.Show("Valore detrazione patrimonio immobiliare non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDetrPatrImmob.Focus()
            Return False

        ElseIf txtScalaEquivalenza.Text.Trim <> "" And isDouble(txtScalaEquivalenza.Text) = False Then
            MessageBox.Show("Valore della scala di equivalenza non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtScalaEquivalenza.Focus()
            Return False
        Else

            ' Reached only when every check above has passed.
            Return True

        End If

    End Function

    ''' <summary>
    ''' Shared Leave handler for the eight declaration amount fields. It normalises the value that
    ''' was left and recomputes the ISEE.
    ''' </summary>
    Private Sub txtImporto_Leave(sender As Object, e As System.EventArgs) Handles txtScalaEquivalenza.Leave, txtRendPatrMob.Leave, txtRedditi.Leave, txtDetrazioni.Leave, txtDetrPatrImmob.Leave, txtPatrimImmob.Leave, txtDetrPatrMob.Leave, txtPatrMobil.Leave
        Try
            Dim oBoxISR As TextBox = sender

            ' While the declaration is not being filled in, the fields are not touched and nothing
            ' is recalculated.
            If chkCompilaDichiarazione.Checked = False Then

                Exit Sub

            Else

                ' An emptied field becomes "0", so the totals treat it as zero and the box never
                ' stays blank.
                If oBoxISR.Text.Trim = "" Then
                    oBoxISR.Text = "0"
                    CalcolaISEE()

                ElseIf isDouble(oBoxISR.Text) Then
                    ' A numeric value is rewritten in the standard amount format. A non-numeric
                    ' value is left exactly as typed, and no recalculation takes place.
                    oBoxISR.Text = FormattaImporti(DirectCast(sender, TextBox).Text)
                    CalcolaISEE()
                End If
            End If

        Catch ex As System.Exception
            ' Exceptions are discarded, so a formatting or calculation error on leaving a field
            ' neither reaches the user nor blocks focus from moving.
            Exit Sub
        End Try

    End Sub

    ''' <summary>
    ''' Computes ISR = income + movable-asset yield - deductions and writes it to txtISR. Returns
    ''' False, leaving txtISR unchanged, if any non-empty input is not numeric.
    ''' </summary>
    Function CalcolaISR() As Boolean
        If (isDouble(txtRedditi.Text) = False And txtRedditi.Text.Trim <> "") Then Return False
        If (isDouble(txtRendPatrMob.Text) = False And txtRendPatrMob.Text.Trim <> "") Then Return False
        If (isDouble(txtDetrazioni.Text) = False And txtDetrazioni.Text.Trim <> "") Then Return False

        Dim dblRedditi As Double
        Dim dblRendimentoPatrMobiliare As Double
        Dim dblDetrazioni As Double
        Dim dblISR As Double

        ' Blank inputs count as 0.
        If isDouble(txtRedditi.Text) = False Then dblRedditi = 0 Else dblRedditi = cnDouble(txtRedditi.Text)
        If isDouble(txtRendPatrMob.Text) = False Then dblRendimentoPatrMobiliare = 0 Else dblRendimentoPatrMobiliare = cnDouble(txtRendPatrMob.Text)
        If isDouble(txtDetrazioni.Text) = False Then dblDetrazioni = 0 Else dblDetrazioni = cnDouble(txtDetrazioni.Text)

        ' Example: income 12000, yield 300 and deductions 15000 give -2700, which the next check
        ' raises to 0.
        dblISR = dblRedditi + dblRendimentoPatrMobiliare - dblDetrazioni
        If (dblISR < 0) Then
            dblISR = 0
        End If

        txtISR.Text = FormattaImportiVisualizza(dblISR)
        Return True
    End Function

    ''' <summary>
    ''' Computes ISP = movable assets - their deduction + real estate - its deduction and writes it
    ''' to txtISP. Returns False, leaving txtISP unchanged, if any non-empty input is not numeric.
    ''' </summary>
    Function CalcolaISP() As Boolean
        If (isDouble(txtPatrMobil.Text) = False And txtPatrMobil.Text.Trim <> "") Then Return False
        If (isDouble(txtDetrPatrMob.Text) = False And txtDetrPatrMob.Text.Trim <> "") Then Return False
        If (isDouble(txtPatrimImmob.Text) = False And txtPatrimImmob.Text.Trim <> "") Then Return False
        If (isDouble(txtDetrPatrImmob.Text) = False And txtDetrPatrImmob.Text.Trim <> "") Then Return False

        Dim dblPatrimonioMobiliare As Double
        Dim dblDetrPatrimonioMobiliare As Double
        Dim dblPatrimonioImmobiliare As Double
        Dim dblDetrPatrimonioImmobiliare As Double
        Dim dblISP As Double

        If isDouble(txtPatrMobil.Text) = False Then dblPatrimonioMobiliare = 0 Else dblPatrimonioMobiliare = cnDouble(txtPatrMobil.Text)
        If isDouble(txtDetrPatrMob.Text) = False Then dblDetrPatrimonioMobiliare = 0 Else dblDetrPatrimonioMobiliare = cnDouble(txtDetrPatrMob.Text)
        If isDouble(txtPatrimImmob.Text) = False Then dblPatrimonioImmobiliare = 0 Else dblPatrimonioImmobiliare = cnDouble(txtPatrimImmob.Text)
        If isDouble(txtDetrPatrImmob.Text) = False Then dblDetrPatrimonioImmobiliare = 0 Else dblDetrPatrimonioImmobiliare = cnDouble(txtDetrPatrImmob.Text)

        ' Unlike ISR, this result is not clamped at zero, so deductions larger than the assets
        ' produce a negative ISP.
        dblISP = dblPatrimonioMobiliare - dblDetrPatrimonioMobiliare + dblPatrimonioImmobiliare - dblDetrPatrimonioImmobiliare

        txtISP.Text = FormattaImportiVisualizza(dblISP)
        Return True
    End Function

    ''' <summary>
    ''' Reads ISR and ISP back from their text boxes rather than receiving them as arguments. It
    ''' must therefore run after CalcolaISR and CalcolaISP, and the displayed text must be readable
    ''' by cnDouble.
    ''' </summary>
    Function CalcolaISE() As Boolean
        Dim dblISR As Double = cnDouble(txtISR.Text)
        Dim dblISP As Double = cnDouble(txtISP.Text)
        Dim dblISE As Double

        ' Adds 20% of ISP to ISR. Example: ISR 10000 and ISP 50000 give 10000 + 10000 = 20000.
        dblISE = dblISR + (dblISP / 100 * 20)
        txtISE.Text = FormattaImportiVisualizza(dblISE)

        Return True
    End Function

    ''' <summary>
    ''' Recomputes the ISR, ISP, ISE and ISEE boxes in sequence. ISEE = ISE / equivalence scale; for
    ''' example, ISE 20000 with scale 2 gives 10000.
    ''' </summary>
    Sub CalcolaISEE()
        ' And, not AndAlso, is used so both CalcolaISR and CalcolaISP always run and both totals
        ' refresh. ISE is computed only if both succeed.
        If CalcolaISR() = True And CalcolaISP() = True Then
            If CalcolaISE() = True Then

                ' When the scale is non-numeric or zero, txtISEECalcolato is not written and keeps
                ' its previous value.
                If isDouble(txtScalaEquivalenza.Text) Then
                    Dim dblScalaEquiv As Double = cnDouble(txtScalaEquivalenza.Text)
                    Dim dblISE As Double = cnDouble(txtISE.Text)
                    Dim dblISEE As Double

                    If Not dblScalaEquiv = 0 Then
                        dblISEE = dblISE / dblScalaEquiv
                        txtISEECalcolato.Text = FormattaImportiVisualizza(dblISEE)
                    End If
                End If
            End If

        Else

            Exit Sub

        End If
    End Sub

    ''' <summary>
    ''' Opens the cross-search dialog with both of its fiscal-code filters set to this request's
    ''' code and locked.
    ''' </summary>
    Private Sub btnRicercaIncrociata_Click(sender As Object, e As EventArgs) Handles btnRicercaIncrociata.Click

        ' Only a code of exactly 16 characters after trimming opens the dialog.
        If txtCodiceFiscale.Text.Trim.Length <> 16 Then
            MessageBox.Show("Inserire un Codice Fiscale Valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim RicercaIncrociata = New frmRicercaIncrociata
        RicercaIncrociata.txtRCFFiltroCodiceFiscalePIVA.Text = txtCodiceFiscale.Text
        RicercaIncrociata.txtRCFFiltroCodiceFiscalePIVA.Enabled = False

        RicercaIncrociata.txtRDIFiltroCodiceFiscalePIVA.Text = txtCodiceFiscale.Text
        RicercaIncrociata.txtRDIFiltroCodiceFiscalePIVA.Enabled = False

        ' Modal call: this form waits until the dialog closes, and the dialog is disposed right
        ' after.
        RicercaIncrociata.ShowDialog()
        RicercaIncrociata.Dispose()

    End Sub

    ''' <summary>
    ''' Same flow as the button above, using the enterprise cross-search form and its single
    ''' fiscal-code filter.
    ''' </summary>
    Private Sub btnEnterpriseRI_Click(sender As Object, e As EventArgs) Handles btnEnterpriseRI.Click
        If txtCodiceFiscale.Text.Trim.Length <> 16 Then
            MessageBox.Show("Inserire un Codice Fiscale Valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim EnterpriseRicercaIncrociata = New frmEnterpriseRicercaIncrociata()
        EnterpriseRicercaIncrociata.txtFiltroCodiceFiscale.Text = Me.txtCodiceFiscale.Text
        EnterpriseRicercaIncrociata.txtFiltroCodiceFiscale.Enabled = False
        EnterpriseRicercaIncrociata.ShowDialog()
        EnterpriseRicercaIncrociata.Dispose()

    End Sub

    ''' <summary>
    ''' Switching the declaration on enables its panel and recalculates from the current values.
    ''' Switching it off disables the panel and clears the declaration data.
    ''' </summary>
    Private Sub chkCompila_CheckedChanged(sender As Object, e As EventArgs) Handles chkCompilaDichiarazione.CheckedChanged
        ' compila dichiarazione isee
        If chkCompilaDichiarazione.Checked = True Then
            pnlCompilaDichiarazione.Enabled = True

            CalcolaISEE()

        Else
            pnlCompilaDichiarazione.Enabled = False
            SvuotaDatiDichiarazioneISEE()
        End If
    End Sub

    ''' <summary>
    ''' Before opening the data-bank detail, checks that the reference year is an integer strictly
    ''' between 2000 and 2020 and that the fiscal code has 16 characters.
    ''' </summary>
    Private Sub lnkDettaglio_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDettaglio.LinkClicked
        If isLong(txtAnnoRiferimento.Text, False) = False Then
            MessageBox.Show("Digitare un anno di riferimento", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtAnnoRiferimento.Focus()
            Exit Sub
        Else
            ' Both bounds are exclusive, so only 2001 through 2019 pass.
            If Not (cnInt(txtAnnoRiferimento.Text) > 2000 And cnInt(txtAnnoRiferimento.Text) < 2020) Then
                MessageBox.Show("Anno di riferimento non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtAnnoRiferimento.Focus()
                Exit Sub
            End If
        End If

        If txtCodiceFiscale.Text.Trim.Length <> 16 Then
            MessageBox.Show("Digitare un codice fiscale valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtCodiceFiscale.Focus()
            Exit Sub
        End If

        ' The detail view is built from the input gathered by OttieniRequisitoDatiInput.
        DettaglioBancheDati(OttieniRequisitoDatiInput())
    End Sub


End Class
