' Lets the user search, view, create, edit and delete control-parameter records, each keyed by a
' reference year plus a motivation ID, all through one shared RequisitoParametriControllo
' instance. On load the form fills the lookups, runs a search and formats the results grid. After
' that, changing the grid selection copies the chosen record into the detail controls. Nuovo and
' Modifica unlock those controls, and Salva validates them with ControllaDati, writes them through
' Salva or Modifica according to tipoOperazione, then refreshes the grid. The ticked
' building-import rows are stored as one comma-separated ID string, converted by
' OttieniFlussoFabbricatiFiltro and SettaFlussoFabbricatiFiltro.
Imports Orm.Data
Imports AuthSystem
Imports Anagrafe
Imports GALLAREX.Common
Imports Parsing
Imports System.Data.Sql
''' <summary>
''' The form has three working states (Ricerca, Nuovo, Modifica), applied by SettaInterfaccia, and
''' each button handler moves between them in a fixed order.
''' </summary>
Public Class frmEnterpriseAgevolazioniParametriControlloRequisiti
    ''' <summary>
    ''' One manager instance is used for every operation. Carica fills its properties, and Salva and
    ''' Modifica overwrite each of the properties that ScaricaDati reads before persisting, so
    ''' values left over from a previous load are always replaced.
    ''' </summary>
    Dim mgrParControll As New Enterprise.Agevolazioni.RequisitoParametriControllo
    ''' <summary>
    ''' Set only by btnNuovo_Click and btnModifica_Click. btnSalva_Click reads it to choose between
    ''' inserting and updating.
    ''' </summary>
    Dim tipoOperazione As OperazioneRichiestaForm
    ''' <summary>
    ''' Suppresses grid SelectionChanged handling while Cerca rebuilds the grid, so ScaricaDati does
    ''' not run against rows that are only partly loaded.
    ''' </summary>
    Dim eventoSelezionaGrd As Boolean = False

    Private Sub btnChiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters: a connection must exist before any query, and SettaGriglia addresses columns
    ''' by the names produced by Cerca's select list, so it must run after Cerca.
    ''' </summary>
    Private Sub frmEnterpriseAgevolazioniEsiti_Load(sender As Object, e As EventArgs) Handles Me.Load
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        SettaInterfaccia(OperazioneRichiestaForm.Ricerca)
        RiempiCombo()
        Cerca()
        SettaGriglia()

    End Sub
    Public Sub RiempiCombo()
        ' Fills the building-import grid. Descrizione is built as TipologiaEstrazione, followed by
        ' ' del ' and the formatted DataElaborazione when DataSelezione is null, otherwise ' al '
        ' and the formatted DataSelezione, then ' (' plus NumeroRecord plus ' record)'.
        GrigliaRiempi(grdFiltroFlussoFabbricati, Catasto.RicercaRiepilogoFlussi("IDImport," + DB.Concat("TipologiaEstrazione", DB.IIf("DataSelezione IS NULL", DB.Concat("' del '", DB.fCnStr(DB.fDateR(("DataElaborazione")))), DB.Concat("' al '", DB.fCnStr(DB.fDateR(("DataSelezione"))))), "' ('", DB.fCnStr("NumeroRecord"), "' record)'") + " AS Descrizione", "DataElaborazione", "fabb"))
        ' IDImport stays in the grid but hidden, because OttieniFlussoFabbricatiFiltro and
        ' SettaFlussoFabbricatiFiltro read it to map ticked rows to IDs.
        grdFiltroFlussoFabbricati.Columns("IDImport").Visible = False
        grdFiltroFlussoFabbricati.Columns("Descrizione").Width = 145
        grdFiltroFlussoFabbricati.Columns("Descrizione").HeaderText = "Descrizione"
        grdFiltroFlussoFabbricati.Columns("Descrizione").SortMode = DataGridViewColumnSortMode.NotSortable
        grdFiltroFlussoFabbricati.Columns("Descrizione").ReadOnly = True

        ' The filter combo and the detail combo get the same motivation list, so a record's
        ' fIDAgevolazioneMotivazione can be selected in either one.
        ComboRiempi(cmbFiltroMotivazione, Enterprise.Agevolazioni.Richieste.OttieniTipologicaMotivazioni(True), "DescrizioneAgevolazioneMotivazione", "IDAgevolazioneMotivazione", True, True)
        ComboRiempi(cmbMotivazione, Enterprise.Agevolazioni.Richieste.OttieniTipologicaMotivazioni(True), "DescrizioneAgevolazioneMotivazione", "IDAgevolazioneMotivazione", True, True)

        ' The first cell of each row acts as the tick flag. Starting every row at False gives the
        ' later True comparisons a Boolean to test.
        For Each row As DataGridViewRow In grdFiltroFlussoFabbricati.Rows
            row.Cells(0).Value = False
        Next
    End Sub
    ''' <summary>
    ''' Runs after the query and clears the detail controls, because the new result set may no
    ''' longer contain the record that was shown.
    ''' </summary>
    Private Sub btnCerca_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCerca.Click
        Cerca()
        ' Clears the controls because Cerca turns eventoSelezionaGrd back on only after the grid
        ' is filled.
        SvuotaInterfaccia()
        SettaGriglia()
    End Sub
    ''' <summary>
    ''' Reloads the detail controls only once Cerca has finished filling the grid. While the grid is
    ''' disabled in Nuovo or Modifica, the selection cannot change, so the controls being edited are
    ''' not overwritten.
    ''' </summary>
    Private Sub grdEsiti_SelectionChanged(sender As Object, e As EventArgs) Handles grdParametriControllo.SelectionChanged
        If eventoSelezionaGrd = True Then
            SvuotaInterfaccia()
            ScaricaDati()
        End If
    End Sub
    ''' <summary>
    ''' Clears the controls after unlocking them, so a new record starts from empty fields and
    ''' unticked import rows rather than from the last record shown.
    ''' </summary>
    Private Sub btnNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNuovo.Click
        tipoOperazione = OperazioneRichiestaForm.Nuovo
        SettaInterfaccia(OperazioneRichiestaForm.Nuovo)
        SvuotaInterfaccia()
    End Sub
    ''' <summary>
    ''' Discards edits by reloading the selected row from the database into the controls. If no row
    ''' is selected, ScaricaDati clears them instead.
    ''' </summary>
    Private Sub btnAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        SettaInterfaccia(OperazioneRichiestaForm.Ricerca)
        ScaricaDati()
    End Sub
    ''' <summary>
    ''' Editing needs a selected row, because Modifica later reads the reference year from it. With
    ''' no selection the click does nothing.
    ''' </summary>
    Private Sub btnModifica_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifica.Click
        If grdParametriControllo.SelectedRows.Count > 0 Then
            tipoOperazione = OperazioneRichiestaForm.Modifica
            SettaInterfaccia(OperazioneRichiestaForm.Modifica)
        End If
    End Sub
    ''' <summary>
    ''' Nothing is written unless every ControllaDati check passes. Salva and Modifica catch their
    ''' own errors, so the reset and the refresh below run even after a failed write.
    ''' </summary>
    Private Sub btnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalva.Click
        If ControllaDati() Then
            ' Zero is the enum's default value and also this field's value before any button sets
            ' it. Any other value sends the save to Modifica.
            If tipoOperazione = 0 Then
                Salva()
            Else
                Modifica()
            End If
            SvuotaInterfaccia()
            SettaInterfaccia(OperazioneRichiestaForm.Ricerca)
            ' Reuses the search handler, so the grid reflects the write and is reformatted.
            btnCerca_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Deletes by the same composite key used by Carica: the reference year and the hidden
    ''' motivation ID of the first selected row. The grid is refreshed only after the user confirms.
    ''' </summary>
    Private Sub btnElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina.Click
        If grdParametriControllo.SelectedRows.Count > 0 Then
            If MessageBox.Show("Eliminare l'elemento selezionato?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                mgrParControll.Elimina(grdParametriControllo.SelectedRows(0).Cells("AnnoRiferimento").Value.ToString, grdParametriControllo.SelectedRows(0).Cells("fIDAgevolazioneMotivazione").Value.ToString)
                btnCerca_Click(sender, e)
            End If
        End If


    End Sub
    ''' <summary>
    ''' Rebuilds the results grid from the manager's Ricerca, filtered by the description text and
    ''' the selected filter motivation.
    ''' </summary>
    Public Sub Cerca()
        eventoSelezionaGrd = False
        Try

            ' Every alias in this list is a column name that SettaGriglia, ScaricaDati and
            ' btnElimina_Click look up. Renaming an entry here breaks those lookups. Motivazione
            ' comes from the joined motivation table, and fIDAgevolazioneMotivazione is kept as
            ' the key.
            GrigliaRiempi(grdParametriControllo, mgrParControll.Ricerca("AnnoRiferimento,ENT_AgevolazioniMotivazioni.DescrizioneAgevolazioneMotivazione AS Motivazione,AnnoVerificaNucleoFamiliare,AnnoVerificaDichiarazioniRedditi,AnniVerificaMorosita,flIncrociaNucleoPerDataISEE,flIncrociaRedditiPerAnnoIsee,flIncrociaFabbricatiPerAnnoCatasto,DetrazioneMassimaLocazioni,RenditaPatrimonioMobiliarePercentuale,DetrazioneMassimaPatrimonioMobiliare,DetrazioneMassimaPatrimonioImmobiliare,DetrazioneScalaEqDiversamenteAbili,fIDAgevolazioneMotivazione", txtCercaDescrizione.Text, ComboOttieniValore(cmbFiltroMotivazione)))

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
        ' Set back to True whether or not the query raised, so selection handling always resumes
        ' after a search.
        eventoSelezionaGrd = True
    End Sub
    ''' <summary>
    ''' Sets the headers and widths of the columns returned by Cerca. Every name must match an alias
    ''' in Cerca's select list.
    ''' </summary>
    Public Sub SettaGriglia()

        With grdParametriControllo.Columns("AnnoRiferimento")
            .HeaderText = "Anno rif."
            .Width = 75
        End With
        With grdParametriControllo.Columns("Motivazione")
            .HeaderText = "Motivazione"
            .Width = 150
        End With
        With grdParametriControllo.Columns("AnnoVerificaNucleoFamiliare")
            .HeaderText = "Anno Anagr.controll."
            .Width = 120
        End With
        With grdParametriControllo.Columns("AnnoVerificaDichiarazioniRedditi")
            .HeaderText = "Anno verif.redditi"
            .Width = 120
        End With
        With grdParametriControllo.Columns("AnniVerificaMorosita")
            .HeaderText = "Anno verif.morosita"
            .Width = 125
        End With
        With grdParametriControllo.Columns("flIncrociaNucleoPerDataISEE")
            .HeaderText = "Incrocia Nucleo DATA ISEE"
            .Width = 150
        End With
        With grdParametriControllo.Columns("flIncrociaRedditiPerAnnoIsee")
            .HeaderText = "Incrocia Redditi DATA ISEE"
            .Width = 140
        End With
        With grdParametriControllo.Columns("flIncrociaFabbricatiPerAnnoCatasto")
            .HeaderText = "Incrocia Fabbricati Anno Catasto"
            .Width = 140
        End With
        With grdParametriControllo.Columns("DetrazioneMassimaLocazioni")
            .HeaderText = "Detr.Max.Locaz."
            .Width = 125
        End With
        With grdParametriControllo.Columns("RenditaPatrimonioMobiliarePercentuale")
            .HeaderText = "Rend.Patrim.Mob.%"
            .Width = 125
        End With
        With grdParametriControllo.Columns("DetrazioneMassimaPatrimonioMobiliare")
            .HeaderText = "Detr.Max.Patrim.Mob."
            .Width = 125
        End With
        With grdParametriControllo.Columns("DetrazioneMassimaPatrimonioImmobiliare")
            .HeaderText = "Detr.Max.Patrim.Immb."
            .Width = 125
        End With
        With grdParametriControllo.Columns("DetrazioneScalaEqDiversamenteAbili")
            .HeaderText = "Bonus Sc.Eq.Div.abili"
            .Width = 125
        End With

        ' Hidden rather than removed, because ScaricaDati and btnElimina_Click read it from the
        ' selected row as half of the record key.
        grdParametriControllo.Columns("fIDAgevolazioneMotivazione").Visible = False


    End Sub
    ''' <summary>
    ''' Loads the record of the first selected row and copies each manager property into its
    ''' control. With no selection it clears the form instead.
    ''' </summary>
    Public Sub ScaricaDati()
        If grdParametriControllo.SelectedRows.Count > 0 Then
            ' Carica takes the reference year and motivation ID as strings, both read from the
            ' selected row's cells.
            mgrParControll.Carica(grdParametriControllo.SelectedRows(0).Cells("AnnoRiferimento").Value.ToString, grdParametriControllo.SelectedRows(0).Cells("fIDAgevolazioneMotivazione").Value.ToString)
            txtAnnoRiferimento.Text = mgrParControll.AnnoRiferimento
            ComboSelezionaValore(cmbMotivazione, mgrParControll.fIDAgevolazioneMotivazione)
            txtAnnoVerificaNucleoFamiliare.Text = mgrParControll.AnnoNucleoFamiliare
            txtAnnoAnagrafeResidentiConfront.Text = mgrParControll.AnnoConfrontoNucleoFamiliare
            txtAnnoVerificaDichiarazioniRedditi.Text = mgrParControll.AnnoRedditi
            txtAnniVerificaMorosita.Text = mgrParControll.AnniMorosita
            ' Stored values are used directly as list positions, so the order of the items in
            ' these two combos must match the stored codes. SvuotaInterfaccia's index 0 is the
            ' first code.
            cmbTipoAnafrageUtilizzare.SelectedIndex = mgrParControll.TipoAnagrafeResidenti
            chkIncrociaFabbricatiAnnoCatasto.Checked = mgrParControll.flIncrociaFabbricatiPerAnnoCatasto
            chkIncrociaNucleoDataISEE.Checked = mgrParControll.flIncrociaNucleoPerDataISEE
            chkIncrociaRedditiAnnoIsee.Checked = mgrParControll.flIncrociaRedditiPerAnnoIsee
            cmbTipoRedditiUtilizzare.SelectedIndex = mgrParControll.TipoDichiarazioneRedditi
            txtDetrMaxLocaz.Text = mgrParControll.DetrazioneMassimaLocazioni
            txtRendPatrMobPerc.Text = mgrParControll.RenditaPatrimonioMobiliarePercentuale
            txtDetrazPatrMob.Text = mgrParControll.DetrazioneMassimaPatrimonioMobiliare
            txtDetrazPatrImmobil.Text = mgrParControll.DetrazioneMinimaPatrimonioImmobiliare
            txtDetrazioneScalaEquivalenzaDiversamenteAbili.Text = mgrParControll.DetrazioneScalaEqDiversamenteAbili
            txtMaggiorazioneEntrambiGenitoriLavor.Text = mgrParControll.ValoreMaggiorazioneEntrambiGenitori
            txtMaggiorazione1GenFigliMinore18.Text = mgrParControll.ValoreMaggiorazione1GenitoreFigliMinorenni
            ' fIDImportCatastoFabbricati holds a comma-separated ID list, such as the one
            ' OttieniFlussoFabbricatiFiltro produces, and this call turns it back into ticked
            ' rows.
            SettaFlussoFabbricatiFiltro(mgrParControll.fIDImportCatastoFabbricati)

        Else
            SvuotaInterfaccia()
        End If


    End Sub
    ''' <summary>
    ''' Resets every detail control. Setting SelectedIndex to 0 needs each combo to hold at least
    ''' one item, otherwise WinForms throws.
    ''' </summary>
    Public Sub SvuotaInterfaccia()

        txtAnnoRiferimento.Clear()
        txtAnnoVerificaNucleoFamiliare.Clear()
        txtAnnoAnagrafeResidentiConfront.Clear()
        txtAnnoVerificaDichiarazioniRedditi.Clear()
        txtAnniVerificaMorosita.Clear()
        cmbTipoAnafrageUtilizzare.SelectedIndex = 0
        chkIncrociaFabbricatiAnnoCatasto.Checked = False
        chkIncrociaNucleoDataISEE.Checked = False
        chkIncrociaRedditiAnnoIsee.Checked = False
        cmbTipoRedditiUtilizzare.SelectedIndex = 0
        cmbMotivazione.SelectedIndex = 0
        txtDetrMaxLocaz.Clear()
        txtRendPatrMobPerc.Clear()
        txtDetrazPatrMob.Clear()
        txtDetrazPatrImmobil.Clear()
        txtDetrazioneScalaEquivalenzaDiversamenteAbili.Clear()
        txtMaggiorazioneEntrambiGenitoriLavor.Clear()
        txtMaggiorazione1GenFigliMinore18.Clear()

        SvuotaFlussoFabbricatiFiltro()

    End Sub
    ''' <summary>
    ''' Enables or disables controls for one of three states. Ricerca locks the details and unlocks
    ''' search. Nuovo unlocks every detail field. Modifica unlocks everything except the key fields.
    ''' </summary>
    Public Sub SettaInterfaccia(ByVal stato As OperazioneRichiestaForm)
        Select Case stato
            ' In search mode only browsing, filtering and the Nuovo, Modifica, Elimina and Chiudi
            ' buttons are active. The detail controls are read-only views of the selected row.
            Case OperazioneRichiestaForm.Ricerca
                grdParametriControllo.Enabled = True
                btnCerca.Enabled = True
                txtCercaDescrizione.Enabled = True
                txtAnnoRiferimento.Enabled = False
                cmbMotivazione.Enabled = False
                txtAnnoVerificaDichiarazioniRedditi.Enabled = False
                txtAnnoVerificaNucleoFamiliare.Enabled = False
                txtAnnoAnagrafeResidentiConfront.Enabled = False
                txtAnniVerificaMorosita.Enabled = False
                cmbTipoRedditiUtilizzare.Enabled = False
                txtDetrMaxLocaz.Enabled = False
                txtRendPatrMobPerc.Enabled = False
                txtDetrazPatrMob.Enabled = False
                txtDetrazPatrImmobil.Enabled = False
                txtDetrazioneScalaEquivalenzaDiversamenteAbili.Enabled = False
                txtMaggiorazioneEntrambiGenitoriLavor.Enabled = False
                txtMaggiorazione1GenFigliMinore18.Enabled = False
                grdFiltroFlussoFabbricati.Enabled = False
                chkIncrociaFabbricatiAnnoCatasto.Enabled = False
                chkIncrociaNucleoDataISEE.Enabled = False
                chkIncrociaRedditiAnnoIsee.Enabled = False
                cmbTipoAnafrageUtilizzare.Enabled = False


                btnNuovo.Enabled = True
                btnModifica.Enabled = True
                btnSalva.Enabled = False
                btnAnnulla.Enabled = False
                btnElimina.Enabled = True
                btnChiudi.Enabled = True
                gbxCercaSettori.Enabled = True

            ' The grid and search are disabled, so the selection cannot change while a new record
            ' is typed. Chiudi is disabled too, so the user can leave this state only through
            ' Salva or Annulla.
            Case OperazioneRichiestaForm.Nuovo

                grdParametriControllo.Enabled = False
                btnCerca.Enabled = False
                txtCercaDescrizione.Enabled = False
                txtAnnoRiferimento.Enabled = True
                cmbMotivazione.Enabled = True
                txtAnnoVerificaDichiarazioniRedditi.Enabled = True
                txtAnnoVerificaNucleoFamiliare.Enabled = True
                txtAnnoAnagrafeResidentiConfront.Enabled = True
                txtAnniVerificaMorosita.Enabled = True
                cmbTipoRedditiUtilizzare.Enabled = True
                txtDetrMaxLocaz.Enabled = True
                txtRendPatrMobPerc.Enabled = True
                txtDetrazPatrMob.Enabled = True
                txtDetrazPatrImmobil.Enabled = True
                txtDetrazioneScalaEquivalenzaDiversamenteAbili.Enabled = True
                txtMaggiorazioneEntrambiGenitoriLavor.Enabled = True
                txtMaggiorazione1GenFigliMinore18.Enabled = True
                grdFiltroFlussoFabbricati.Enabled = True
                chkIncrociaFabbricatiAnnoCatasto.Enabled = True
                chkIncrociaNucleoDataISEE.Enabled = True
                chkIncrociaRedditiAnnoIsee.Enabled = True
                cmbTipoAnafrageUtilizzare.Enabled = True

                btnNuovo.Enabled = False
                btnModifica.Enabled = False
                btnSalva.Enabled = True
                btnAnnulla.Enabled = True
                btnElimina.Enabled = False
                btnChiudi.Enabled = False
                gbxCercaSettori.Enabled = False

            ' The reference year and motivation stay disabled because together they identify the
            ' record being updated. Modifica takes the year from the grid row and the motivation
            ' from this locked combo.
            Case OperazioneRichiestaForm.Modifica

                grdParametriControllo.Enabled = False
                btnCerca.Enabled = False
                txtCercaDescrizione.Enabled = False
                txtAnnoRiferimento.Enabled = False
                cmbMotivazione.Enabled = False
                txtAnnoVerificaDichiarazioniRedditi.Enabled = True
                txtAnnoVerificaNucleoFamiliare.Enabled = True
                txtAnnoAnagrafeResidentiConfront.Enabled = True
                txtAnniVerificaMorosita.Enabled = True
                cmbTipoRedditiUtilizzare.Enabled = True
                txtDetrMaxLocaz.Enabled = True
                txtRendPatrMobPerc.Enabled = True
                txtDetrazPatrMob.Enabled = True
                txtDetrazPatrImmobil.Enabled = True
                txtDetrazioneScalaEquivalenzaDiversamenteAbili.Enabled = True
                txtMaggiorazioneEntrambiGenitoriLavor.Enabled = True
                txtMaggiorazione1GenFigliMinore18.Enabled = True
                grdFiltroFlussoFabbricati.Enabled = True
                chkIncrociaFabbricatiAnnoCatasto.Enabled = True
                chkIncrociaNucleoDataISEE.Enabled = True
                chkIncrociaRedditiAnnoIsee.Enabled = True
                cmbTipoAnafrageUtilizzare.Enabled = True

                btnNuovo.Enabled = False
                btnModifica.Enabled = False
                btnSalva.Enabled = True
                btnAnnulla.Enabled = True
                btnElimina.Enabled = False
                btnChiudi.Enabled = False
                gbxCercaSettori.Enabled = False

        End Select
    End Sub
    ''' <summary>
    ''' Copies every detail control into the manager and inserts a new record. Text values are
    ''' assigned as typed, so their format is whatever ControllaDati accepted.
    ''' </summary>
    Public Sub Salva()
        Try

            'Dati
            mgrParControll.AnnoRiferimento = txtAnnoRiferimento.Text
            mgrParControll.fIDAgevolazioneMotivazione = ComboOttieniValore(cmbMotivazione)
            mgrParControll.AnnoNucleoFamiliare = txtAnnoVerificaNucleoFamiliare.Text
            mgrParControll.AnnoConfrontoNucleoFamiliare = txtAnnoAnagrafeResidentiConfront.Text
            mgrParControll.AnnoRedditi = txtAnnoVerificaDichiarazioniRedditi.Text
            mgrParControll.AnniMorosita = txtAnniVerificaMorosita.Text
            ' The ticked import rows become a comma-separated ID string, or -1 when no row is
            ' ticked.
            mgrParControll.fIDImportCatastoFabbricati = OttieniFlussoFabbricatiFiltro()
            ' The selected position of the combo is stored as the code, the reverse of what
            ' ScaricaDati does when it loads a record.
            mgrParControll.TipoAnagrafeResidenti = cmbTipoAnafrageUtilizzare.SelectedIndex
            mgrParControll.flIncrociaFabbricatiPerAnnoCatasto = chkIncrociaFabbricatiAnnoCatasto.Checked
            mgrParControll.flIncrociaNucleoPerDataISEE = chkIncrociaNucleoDataISEE.Checked
            mgrParControll.flIncrociaRedditiPerAnnoIsee = chkIncrociaRedditiAnnoIsee.Checked
            mgrParControll.TipoDichiarazioneRedditi = cmbTipoRedditiUtilizzare.SelectedIndex
            mgrParControll.DetrazioneMassimaLocazioni = txtDetrMaxLocaz.Text
            mgrParControll.RenditaPatrimonioMobiliarePercentuale = txtRendPatrMobPerc.Text
            mgrParControll.DetrazioneMassimaPatrimonioMobiliare = txtDetrazPatrMob.Text
            mgrParControll.DetrazioneMinimaPatrimonioImmobiliare = txtDetrazPatrImmobil.Text
            mgrParControll.DetrazioneScalaEqDiversamenteAbili = txtDetrazioneScalaEquivalenzaDiversamenteAbili.Text
            mgrParControll.ValoreMaggiorazioneEntrambiGenitori = txtMaggiorazioneEntrambiGenitoriLavor.Text
            mgrParControll.ValoreMaggiorazione1GenitoreFigliMinorenni = txtMaggiorazione1GenFigliMinore18.Text

            mgrParControll.Salva()
        Catch ex As Exception
            ' Any failure in the assignments or in the save shows a generic message, and the
            ' exception details are not displayed.
            MessageBox.Show("Si è verificato un errore nel salvataggio dei parametri", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Same copy as Salva, except that the reference year comes from the selected grid row rather
    ''' than the text box, so a row must still be selected. The grid is disabled during editing, so
    ''' the selection is the one present when Modifica was clicked.
    ''' </summary>
    Public Sub Modifica()
        Try

            'Dati
            mgrParControll.AnnoRiferimento = grdParametriControllo.SelectedRows(0).Cells("AnnoRiferimento").Value.ToString
            mgrParControll.fIDAgevolazioneMotivazione = ComboOttieniValore(cmbMotivazione)
            mgrParControll.AnnoNucleoFamiliare = txtAnnoVerificaNucleoFamiliare.Text
            mgrParControll.AnnoConfrontoNucleoFamiliare = txtAnnoAnagrafeResidentiConfront.Text
            mgrParControll.AnnoRedditi = txtAnnoVerificaDichiarazioniRedditi.Text
            mgrParControll.AnniMorosita = txtAnniVerificaMorosita.Text
            mgrParControll.fIDImportCatastoFabbricati = OttieniFlussoFabbricatiFiltro()
            mgrParControll.TipoAnagrafeResidenti = cmbTipoAnafrageUtilizzare.SelectedIndex.ToString
            mgrParControll.flIncrociaFabbricatiPerAnnoCatasto = chkIncrociaFabbricatiAnnoCatasto.Checked
            mgrParControll.flIncrociaNucleoPerDataISEE = chkIncrociaNucleoDataISEE.Checked
            mgrParControll.flIncrociaRedditiPerAnnoIsee = chkIncrociaRedditiAnnoIsee.Checked
            mgrParControll.TipoDichiarazioneRedditi = cmbTipoRedditiUtilizzare.SelectedIndex
            mgrParControll.DetrazioneMassimaLocazioni = txtDetrMaxLocaz.Text
            mgrParControll.RenditaPatrimonioMobiliarePercentuale = txtRendPatrMobPerc.Text
            mgrParControll.DetrazioneMassimaPatrimonioMobiliare = txtDetrazPatrMob.Text
            mgrParControll.DetrazioneMinimaPatrimonioImmobiliare = txtDetrazPatrImmobil.Text
            mgrParControll.DetrazioneScalaEqDiversamenteAbili = txtDetrazioneScalaEquivalenzaDiversamenteAbili.Text
            mgrParControll.ValoreMaggiorazioneEntrambiGenitori = txtMaggiorazioneEntrambiGenitoriLavor.Text
            mgrParControll.ValoreMaggiorazione1GenitoreFigliMinorenni = txtMaggiorazione1GenFigliMinore18.Text

            mgrParControll.Modifica()
        Catch ex As Exception
            MessageBox.Show("Si è verificato un errore nella modifica dei parametri", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure, showing a message, moving
    ''' focus to the field and returning False. The empty-field checks come before the integer
    ''' checks. txtAnniVerificaMorosita does not appear in any check.
    ''' </summary>
    Public Function ControllaDati() As Boolean
        If txtAnnoRiferimento.Text.Trim = "" Then
            MessageBox.Show("Inserire l'anno di riferimento", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoRiferimento.Focus()
            Return False
        ElseIf ComboOttieniValore(cmbMotivazione) = "" Then
            MessageBox.Show("Selezionare una motivazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbMotivazione.Focus()
            Return False
        ElseIf txtAnnoVerificaNucleoFamiliare.Text.Trim = "" Then
            MessageBox.Show("Inserire l'anno di verifica nucleo familiare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoVerificaNucleoFamiliare.Focus()
            Return False
        ElseIf txtAnnoAnagrafeResidentiConfront.Text.Trim = "" Then
            MessageBox.Show("Inserire l'anno di confronto del nucleo familiare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoAnagrafeResidentiConfront.Focus()
            Return False
        ElseIf txtAnnoVerificaDichiarazioniRedditi.Text.Trim = "" Then
            MessageBox.Show("Inserire l'anno di verifica delle dichiarazioni dei redditi", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoVerificaDichiarazioniRedditi.Focus()
            Return False
        ElseIf isLong(txtAnnoRiferimento.Text, False) = False Then
            MessageBox.Show("Anno di riferimento non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoRiferimento.Focus()
            Return False
        ElseIf isLong(txtAnnoVerificaNucleoFamiliare.Text, False) = False Then
            MessageBox.Show("Anno di verifica nucelo familiare non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoVerificaNucleoFamiliare.Focus()
            Return False
        ElseIf isLong(txtAnnoVerificaDichiarazioniRedditi.Text, False) = False Then
            MessageBox.Show("Anno di riferimento dichiarazioni redditi non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtAnnoVerificaDichiarazioniRedditi.Focus()
            Return False
        ElseIf txtDetrMaxLocaz.Text.Trim <> "" And isDouble(txtDetrMaxLocaz.Text) = False Then
            MessageBox.Show("Importo detrazione massima locazione non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDetrMaxLocaz.Focus()
            Return False
        ElseIf txtRendPatrMobPerc.Text.Trim <> "" And isDouble(txtRendPatrMobPerc.Text) = False Then
            MessageBox.Show("Percentuale rendita patrimonio mobiliare non valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtRendPatrMobPerc.Focus()
            Return False
        ElseIf txtDetrazPatrMob.Text.Trim <> "" And isDouble(txtDetrazPatrMob.Text) = False Then
            MessageBox.Show("Importo detrazione massima patrimonio mobiliare non valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDetrazPatrMob.Focus()
            Return False
        ElseIf txtDetrazPatrImmobil.Text.Trim <> "" And isDouble(txtDetrazPatrImmobil.Text) = False Then
            MessageBox.Show("Importo detrazione massima patrimonio immobiliare non valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDetrazPatrImmobil.Focus()
            Return False
        ElseIf txtDetrazioneScalaEquivalenzaDiversamenteAbili.Text.Trim <> "" And isDouble(txtDetrazioneScalaEquivalenzaDiversamenteAbili.Text) = False Then
            MessageBox.Show("Detrazione scala equivalenza diversamente abili non valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtDetrazioneScalaEquivalenzaDiversamenteAbili.Focus()
            Return False
        ElseIf txtMaggiorazioneEntrambiGenitoriLavor.Text.Trim <> "" And isDouble(txtMaggiorazioneEntrambiGenitoriLavor.Text) = False Then
            MessageBox.Show("Maggiorazione entrambi genitori non valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtMaggiorazioneEntrambiGenitoriLavor.Focus()
            Return False
        ElseIf txtMaggiorazione1GenFigliMinore18.Text.Trim <> "" And isDouble(txtMaggiorazione1GenFigliMinore18.Text) = False Then
            MessageBox.Show("Maggiorazione 1 genitore figli minorenni non valida", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtMaggiorazione1GenFigliMinore18.Focus()
            Return False
        Else
            ' Reached only when all the required fields are filled and every non-blank numeric
            ' field parses.
            Return True
        End If

    End Function
    ''' <summary>
    ''' Joins the IDImport of every row whose first cell is True. For example, ticked rows with IDs
    ''' 12 and 15 give "12,15", and no ticked rows give "-1".
    ''' </summary>
    Public Function OttieniFlussoFabbricatiFiltro() As String
        Dim flussoFale As String = ""

        For Each row As DataGridViewRow In grdFiltroFlussoFabbricati.Rows
            If row.Cells(0).Value = True Then
                ' The comma is added only once the string already holds an ID, so the list never
                ' starts with a separator.
                flussoFale = flussoFale & IIf(flussoFale.Trim <> "", ",", "") & row.Cells("IDImport").Value.ToString
            End If

        Next
        If flussoFale = "" Then
            flussoFale = "-1"
        End If
        Return flussoFale
    End Function
    ''' <summary>
    ''' Ticks exactly the rows whose IDImport appears in the comma-separated list and unticks all
    ''' others. The tokens are compared as exact strings without trimming, so "12, 15" would tick
    ''' only 12.
    ''' </summary>
    Public Sub SettaFlussoFabbricatiFiltro(ByVal valori As String)
        Dim separ As Char = ","
        Dim tokens = valori.Split(separ)
        For Each row As DataGridViewRow In grdFiltroFlussoFabbricati.Rows
            row.Cells(0).Value = False

            For Each valoreToken In tokens
                ' A token that matches no IDImport, such as the -1 written when no row was ticked,
                ' simply leaves every row unticked.
                If row.Cells("IDImport").Value.ToString = valoreToken Then
                    row.Cells(0).Value = True
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Unticks every import row. SvuotaInterfaccia uses it so that a cleared form never carries
    ''' over the previous record's import selection.
    ''' </summary>
    Public Sub SvuotaFlussoFabbricatiFiltro()

        For Each row As DataGridViewRow In grdFiltroFlussoFabbricati.Rows
            row.Cells(0).Value = False
        Next

    End Sub


End Class
