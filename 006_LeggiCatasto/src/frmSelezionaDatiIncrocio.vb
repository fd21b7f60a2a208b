''' <summary>
''' Dialog that collects the inputs for a cross-check of building records: one imported buildings
''' flow, years for the residents registry and the electricity and gas utilities, ICI and TASI
''' payment years when the configuration allows them, and four cross-check options. On load it sets
''' field visibility from the license configuration, fills the flow combo and preselects the first
''' entry. OK copies the controls into the public properties and checks them in a fixed order. It
''' sets DialogResult to OK only when every check passes, so callers should read the properties only
''' in that case, because the flow and year properties are overwritten even when a check then fails.
''' </summary>
Public Class frmSelezionaDatiIncrocio

    Public Property IDImportFlussoSelezionato As String = String.Empty
    Public Property AnnoUtenzeElettricheSelezionato As String = String.Empty
    Public Property AnnoUtenzeGasSelezionato As String = String.Empty
    Public Property AnnoAnagrafeSelezionato As String = String.Empty
    Public Property AnnoVersamentiICISelezionato As String = String.Empty
    Public Property AnnoVersamentiTASISelezionato As String = String.Empty
    Public Property PassaggiEffettuare As Sincronizzazione.Passaggi = Sincronizzazione.Passaggi.Tutti
    ''' <summary>
    ''' The four Incrocia flags keep their False default unless OK gets past every check, since they
    ''' are copied from the checkboxes only after validation.
    ''' </summary>
    Public Property IncrociaICI As Boolean = False
    Public Property IncrociaDOCFA As Boolean = False
    Public Property IncrociaPlanimetrie As Boolean = False
    Public Property IncrociaAltre As Boolean = False


    ''' <summary>
    ''' The interface is configured before the combo is filled. Each combo entry shows
    ''' TipologiaEstrazione, then " del " and DataElaborazione when DataSelezione is null or " al "
    ''' and DataSelezione otherwise, then the NumeroRecord count, with IDImport kept as the value.
    ''' </summary>
    Private Sub frmCatastoSelezionaFlusso_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' ------------------------------
        ' SETTAGGIO DELL'INTERFACCIA 
        '   IN BASE ALLA CONFIGURAZIONE
        ' ------------------------------
        SettaInterfacciaEnterprise()

        ' -------------------------
        ' Caricamento lista import
        ' -------------------------
        Fn.ComboRiempi(cmbFlussoFabbricati, Catasto.RicercaRiepilogoFlussi("IDImport," & _
                                                                            DB.Concat("TipologiaEstrazione", _
                                                                                      DB.IIf("DataSelezione IS NULL", _
                                                                                                DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), _
                                                                                                DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione"))) _
                                                                                            ), _
                                                                                      "' ('", DB.fCnStr("NumeroRecord"), "' record)'") & " AS Descrizione", "DataElaborazione", "fabb"), _
                               "Descrizione", "IDImport", False, True)

        ' selezione del primo elemento
        If cmbFlussoFabbricati.Items.Count > 0 Then
            ' With an empty list nothing is selected, and the flow check in btnOK_Click decides
            ' what happens on OK.
            cmbFlussoFabbricati.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Only the ICI and TASI year fields depend on CatastoEnterprise. The same flag gates their
    ''' validation in btnOK_Click, so hidden fields are never checked.
    ''' </summary>
    Public Sub SettaInterfacciaEnterprise()
        lblAnnoVersamentiICI.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
        txtAnnoVersamentiICI.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
        lblAnnoVersamentiTasi.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
        txtAnnoVersamentiTasi.Visible = LicenseManager.ProductConfiguration.Current.CatastoEnterprise
    End Sub

    ''' <summary>
    ''' Cancel closes the dialog without touching any property.
    ''' </summary>
    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        ' uscita senza fare nulla
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    ''' <summary>
    ''' Only the first failing check shows its message. The dialog then returns without setting
    ''' DialogResult, so it stays open for correction.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' ------------------------
        ' LETTURA DELLE ESTRAZIONI
        ' DA IMPORTARE
        ' ------------------------
        IDImportFlussoSelezionato = CType(Fn.ComboOttieniValore(cmbFlussoFabbricati), String)
        ' These values are copied before validation, so the properties already hold the raw text
        ' even when a check below rejects it.
        AnnoAnagrafeSelezionato = txtAnnoAnagrafeResidenti.Text
        AnnoUtenzeElettricheSelezionato = txtAnnoUtenzeElettriche.Text
        AnnoUtenzeGasSelezionato = txtAnnoUtenzeGas.Text
        AnnoVersamentiICISelezionato = txtAnnoVersamentiICI.Text
        AnnoVersamentiTASISelezionato = txtAnnoVersamentiTasi.Text


        ' -------------------------------------------------
        ' controllo che sia selezionato il flusso catasto
        ' -------------------------------------------------
        If IDImportFlussoSelezionato.Trim() = "" Then
            ' dati non validi
            MessageBox.Show("Selezionare un flusso fabbricati da incorciare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        ElseIf AnnoUtenzeElettricheSelezionato.Trim <> String.Empty AndAlso Not Fn.isLong(AnnoUtenzeElettricheSelezionato.Trim) Then
            MessageBox.Show("Impostare un anno per le utenze elettriche da incrociare valido", _
                            "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtAnnoUtenzeElettriche.Focus()
            Exit Sub
        ElseIf AnnoUtenzeGasSelezionato.Trim <> String.Empty AndAlso Not Fn.isLong(AnnoUtenzeGasSelezionato.Trim) Then
            MessageBox.Show("Impostare un anno per le utenze gas da incrociare valido", _
                            "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtAnnoUtenzeGas.Focus()
            Exit Sub
        ElseIf AnnoAnagrafeSelezionato.Trim <> String.Empty AndAlso Not Fn.isLong(AnnoAnagrafeSelezionato.Trim) Then
            MessageBox.Show("Impostare un anno di anagrafe residenti da incrociare valido", _
                            "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtAnnoAnagrafeResidenti.Focus()
            Exit Sub
        ElseIf AnnoAnagrafeSelezionato.Trim = "" Then
            MessageBox.Show("Impostare un anno di anagrafe residenti da incrociare valido", _
                            "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtAnnoAnagrafeResidenti.Focus()
            Exit Sub
        End If

        ' In the enterprise configuration, ICI and TASI years may each be empty, but at least one
        ' must be given. For example, ICI "" with TASI "2016" passes, and both empty is rejected.
        If LicenseManager.ProductConfiguration.Current.CatastoEnterprise Then

            If AnnoVersamentiICISelezionato.Trim <> String.Empty AndAlso Not Fn.isLong(AnnoVersamentiICISelezionato.Trim) Then
                MessageBox.Show("Impostare un anno di versamenti ICI da incrociare valido", _
                                "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtAnnoVersamentiICI.Focus()
                Exit Sub
            ElseIf AnnoVersamentiTASISelezionato.Trim <> String.Empty AndAlso Not Fn.isLong(AnnoVersamentiTASISelezionato.Trim) Then
                MessageBox.Show("Impostare un anno di versamenti TASI da incrociare valido", _
                                "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtAnnoVersamentiTasi.Focus()
                Exit Sub
            ElseIf AnnoVersamentiICISelezionato.Trim = "" AndAlso AnnoVersamentiTASISelezionato.Trim = "" Then
                MessageBox.Show("Impostare o un anno di versamenti ICI o un anno di versamenti TASI da incrociare", _
                                "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' In the case where both are empty, focus goes to the TASI field.
                txtAnnoVersamentiTasi.Focus()
                Exit Sub
            End If
        End If

        ' -----------------------------------------
        ' Impostazione delle proprie
        ' variabili in base ai campi selezionati
        ' -----------------------------------------
        IncrociaICI = chkGestICI.Checked
        IncrociaDOCFA = chkIncrocioDOCFA.Checked
        IncrociaPlanimetrie = chkIncrocioPlanimetrie.Checked
        IncrociaAltre = chkIncrocioAltre.Checked

        ' OK
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub
End Class
