' Drives two long-running checks, run on background workers by one shared
' Report15BonificaBancaDatiDenunceTarsu instance: Elaborazione 1 reports on properties and
' Elaborazione 2 on subjects. Load opens the Enterprise connections, fills each tab's import-flow
' combo and category grid, then waits for the user. Each start button validates the output file,
' locks its inputs, and packs the parameters into an object array whose positions its DoWork
' handler passes on unchanged. Progress events raised on the worker are re-run on the UI thread
' through Invoke. RunWorkerCompleted unlocks the inputs and reports success, cancellation or the
' caught error message.
#Region "Imports"

Imports GALLAREX.ApplicationBase.Functions
Imports Sistema.DbType
Imports GALLAREX.Dichiarazioni
Imports GALLAREX.Catasto
Imports GALLAREX.Fn

#End Region

Public Class frmEnterpriseReport15

#Region "Gestione form"


#Region "Variabili e costanti interne"

    ''' <summary>
    ''' WithEvents is what lets the Handles clauses on the two progress handlers bind. Both
    ''' elaborations share this one instance, and its counters and cancel flags are read again after
    ''' each run ends.
    ''' </summary>
    Private WithEvents myElab As New Report15BonificaBancaDatiDenunceTarsu
    ''' <summary>
    ''' Stays False until the first tab change, which ticks every row of the Elaborazione 2 grid
    ''' exactly once.
    ''' </summary>
    Dim caricamentoInizialeCompletato As Boolean = False
    ''' <summary>
    ''' Toggle state for the Elaborazione 1 grid, where True means the next toggle unticks
    ''' everything. It starts True because Load ticks every row of that grid.
    ''' </summary>
    Dim selezionate As Boolean = True
    ''' <summary>
    ''' Same toggle state for the Elaborazione 2 grid, consistent with its rows being ticked on the
    ''' first tab change.
    ''' </summary>
    Dim elaborazione2Selezionate As Boolean = True

#End Region

#Region "Load"

    ''' <summary>
    ''' The database connections are set up before RiempiCombo, which fills the combos and grids
    ''' through database lookups.
    ''' </summary>
    Private Sub frmEnterpriseReport15_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Enterprise)
        RiempiCombo()

    End Sub


    Sub RiempiCombo()

        ' The description is built as an SQL expression: the extraction type, then " del " plus
        ' the processing date when DataSelezione is NULL, or " al " plus the selection date
        ' otherwise, then the record count. For example, a flow with no selection date and 120
        ' records reads "<type> del <date> (120 record)". IDImport is the value kept for the item.
        ComboRiempi(cmbPVFlussoCatastoFabbricati,
                    RicercaRiepilogoFlussi("IDImport," & DB.Concat(
                            "TipologiaEstrazione",
                            DB.IIf("DataSelezione IS NULL",
                                   DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))),
                                   DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))),
                            "' ('", DB.fCnStr("NumeroRecord"), "' record)'") & " AS Descrizione",
                            "DataSelezione,DataElaborazione",
                            "fabb"),
                    "Descrizione", "IDImport",
                    False, True)

        ' Preselects the last entry in list order. When the list is empty, nothing is selected.
        If cmbPVFlussoCatastoFabbricati.Items.Count > 0 Then cmbPVFlussoCatastoFabbricati.SelectedIndex = cmbPVFlussoCatastoFabbricati.Items.Count - 1


        ' Same query for the Elaborazione 2 combo, filled separately so each tab keeps its own
        ' choice of flow.
        ComboRiempi(cmbPVElaborazione2FlussoCatastoFabbricati,
                    RicercaRiepilogoFlussi("IDImport," & DB.Concat(
                            "TipologiaEstrazione",
                            DB.IIf("DataSelezione IS NULL",
                                   DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))),
                                   DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))),
                            "' ('", DB.fCnStr("NumeroRecord"), "' record)'") & " AS Descrizione",
                            "DataSelezione,DataElaborazione",
                            "fabb"),
                    "Descrizione", "IDImport",
                    False, True)

        If cmbPVElaborazione2FlussoCatastoFabbricati.Items.Count > 0 Then cmbPVElaborazione2FlussoCatastoFabbricati.SelectedIndex = cmbPVElaborazione2FlussoCatastoFabbricati.Items.Count - 1

        ' Filtri Griglia
        GrigliaRiempi(grdElaborazione1FiltroCategorie, OttieniFabbricatiCategorie("", True))
        ' Column 0 is used everywhere as the Boolean tick cell. ID is hidden but still read by
        ' OttieniCategorieFiltro to build the filter.
        grdElaborazione1FiltroCategorie.Columns("ID").Visible = False
        grdElaborazione1FiltroCategorie.Columns("DescCategoria").Width = 145
        grdElaborazione1FiltroCategorie.Columns("DescCategoria").HeaderText = "Categoria"
        grdElaborazione1FiltroCategorie.Columns("DescCategoria").SortMode = DataGridViewColumnSortMode.NotSortable
        grdElaborazione1FiltroCategorie.Columns("DescCategoria").ReadOnly = True

        ' Ticking every row makes the default filter "all categories", which
        ' OttieniCategorieFiltro returns as an empty string.
        For Each r As DataGridViewRow In grdElaborazione1FiltroCategorie.Rows
            r.Cells(0).Value = True
        Next

        ' The rows of this grid are not ticked here. They are ticked on the first tab change
        ' instead.
        GrigliaRiempi(grdElaborazione2FiltroCategorie, OttieniFabbricatiCategorie("", True))
        grdElaborazione2FiltroCategorie.Columns("ID").Visible = False
        grdElaborazione2FiltroCategorie.Columns("DescCategoria").Width = 232
        grdElaborazione2FiltroCategorie.Columns("DescCategoria").HeaderText = "Categoria"
        grdElaborazione2FiltroCategorie.Columns("DescCategoria").SortMode = DataGridViewColumnSortMode.NotSortable
        grdElaborazione2FiltroCategorie.Columns("DescCategoria").ReadOnly = True

    End Sub

    ''' <summary>
    ''' Only the first tab change ticks the Elaborazione 2 rows, so later switches keep whatever the
    ''' user set.
    ''' </summary>
    Private Sub tabSelezionaElaborazione_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabSelezionaElaborazione.SelectedIndexChanged
        If Not caricamentoInizialeCompletato Then
            For Each r As DataGridViewRow In grdElaborazione2FiltroCategorie.Rows
                r.Cells(0).Value = True
            Next
            caricamentoInizialeCompletato = True
        End If
    End Sub

#End Region

#Region "Funzioni comuni ad entrambe le elaborazione"

    ''' <summary>
    ''' Builds a comma-separated list of the quoted IDs of ticked rows. For IDs A, B and C with B
    ''' unticked, the result is "'A','C'". It returns "" when no row is unticked, including when the
    ''' grid is empty. When rows exist but none is ticked, it returns a fixed single quoted value
    ''' instead of an empty list.
    ''' </summary>
    Public Function OttieniCategorieFiltro(grdCategoria As DataGridView) As String
        Dim tutteSelezionate As Boolean = True
        Dim s As String = ""

        For Each r As DataGridViewRow In grdCategoria.Rows
            ' Under late binding, an unset cell compares equal to False, so a row whose checkbox
            ' was never assigned counts as unticked.
            If r.Cells(0).Value = False Then
                tutteSelezionate = False
            Else
                s += "'" + r.Cells("ID").Value.ToString() + "',"
            End If
        Next

        If tutteSelezionate Then
            Return ""
        ElseIf s = "" Then
            Return "'ççççççç'"
        Else
            ' Drops the trailing comma left by the loop.
            Return s.Substring(0, s.Length - 1)
        End If

    End Function

    Private Sub btnSelezionaDeseleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelezionaDeseleziona.Click
        ' The flag is passed ByRef, so SelezionaDeseleziona flips the form field itself.
        SelezionaDeseleziona(grdElaborazione1FiltroCategorie, selezionate)
    End Sub

    Private Sub grdFiltroCategorie_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdElaborazione1FiltroCategorie.CellDoubleClick

        ' Only a double-click on the header row (index -1) toggles. Double-clicks on data cells
        ' are ignored.
        If e.RowIndex <> -1 Then Exit Sub
        SelezionaDeseleziona(grdElaborazione1FiltroCategorie, selezionate)

    End Sub

    ''' <summary>
    ''' Unticks every row when statoSel is True and ticks every row otherwise, then inverts the
    ''' caller's flag. The next call therefore does the opposite, whatever the user changed by hand
    ''' in between.
    ''' </summary>
    Public Sub SelezionaDeseleziona(ByVal grdFiltroCategoriaCorrente As DataGridView, ByRef statoSel As Boolean)
        grdFiltroCategoriaCorrente.ClearSelection()

        For Each r As DataGridViewRow In grdFiltroCategoriaCorrente.Rows
            If statoSel Then
                r.Cells(0).Value = False
            Else
                r.Cells(0).Value = True
            End If
        Next

        statoSel = Not statoSel
        ' Refreshes any cell still in edit mode so it shows the new value.
        grdFiltroCategoriaCorrente.RefreshEdit()

    End Sub

    Private Sub btnSalvaNome_Click(sender As System.Object, e As System.EventArgs) Handles btnSalvaNome.Click
        ' The same save dialog is reused by both tabs; only the target text box differs.
        If dlgSalvaFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

#End Region

#Region "Elaborazione 1"

#Region "Bottoni"

    ''' <summary>
    ''' Runs on the worker thread. The twelve positions must match the array built in
    ''' btnAvviaElaborazione1_Click. Every exception is caught and turned into {False, message}, so
    ''' the completion handler reads e.Result rather than e.Error.
    ''' </summary>
    Private Sub bckElaborazione1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione1.DoWork

        Try

            myElab.Elaborazione1Avvia(
                e.Argument(0),
                e.Argument(1),
                e.Argument(2),
                e.Argument(3),
                e.Argument(4),
                e.Argument(5),
                e.Argument(6),
                e.Argument(7),
                e.Argument(8),
                e.Argument(9),
                e.Argument(10),
                e.Argument(11)
                )

            e.Result = New Object() {True, ""}

        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try

    End Sub

    ''' <summary>
    ''' Runs on the UI thread and re-enables the same controls the start button disabled. Clearing
    ''' the file name forces a new choice before the next run.
    ''' </summary>
    Private Sub bckElaborazione1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione1.RunWorkerCompleted

        btnAnnullaElaborazione1.Visible = False
        btnAvviaElaborazione1.Visible = True
        btnSalvaNome.Enabled = True
        txtFiltroSezione.Enabled = True
        txtFiltroFoglio.Enabled = True
        txtFiltroNumero.Enabled = True
        txtElaborazione1AnnoVerificaNucleoFamiliare.Enabled = True
        chkFiltroSoloAttive.Enabled = True
        grdElaborazione1FiltroCategorie.Enabled = True
        cmbPVFlussoCatastoFabbricati.Enabled = True
        cmbElaborazione1TipoConfrontoIndirizzo.Enabled = True
        chkElaborazione1IncludiCivico.Enabled = True
        chkElaborazione1IncludiSoloFoglioNumero.Enabled = True
        txtElaborazione1MarginePercentualeSup80.Enabled = True

        txtNomeFile.Clear()

        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' A run that ends normally may still have been cancelled, so the cancel flag is checked
        ' before the success message.
        If e.Result(0) Then
            If myElab.Elaborazione1Annullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            MessageBox.Show(
                "Elaborazione conclusa con successo:" +
                vbNewLine + " - Verificate " + CStr(myElab.Elaborazione1NumeroRecordElaborare) + " immobili " +
                " - Generati " + CStr(myElab.Elaborazione1NumeroErrori) + " errori ",
                "Attenzione",
                MessageBoxButtons.OK,
                System.Windows.Forms.MessageBoxIcon.Information
            )
        Else
            MessageBox.Show(
                "Errore durante l'elaborazione: " & e.Result(1).ToString,
                "Attenzione",
                MessageBoxButtons.OK,
                System.Windows.Forms.MessageBoxIcon.Error
            )
        End If


    End Sub

    ''' <summary>
    ''' Only the output path is required here. The other text fields are passed to the worker as
    ''' typed.
    ''' </summary>
    Function Elaborazione1ControllaParametri() As Boolean

        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Inputs are locked before the worker starts so they cannot change during the run. Hiding the
    ''' start button prevents a second RunWorkerAsync while the worker is busy.
    ''' </summary>
    Private Sub btnAvviaElaborazione1_Click(sender As System.Object, e As System.EventArgs) Handles btnAvviaElaborazione1.Click
        If Not Elaborazione1ControllaParametri() Then Exit Sub

        btnAnnullaElaborazione1.Visible = True
        btnAvviaElaborazione1.Visible = False
        btnSalvaNome.Enabled = False
        txtFiltroSezione.Enabled = False
        txtFiltroFoglio.Enabled = False
        txtFiltroNumero.Enabled = False

        txtElaborazione1AnnoVerificaNucleoFamiliare.Enabled = False
        chkFiltroSoloAttive.Enabled = False
        grdElaborazione1FiltroCategorie.Enabled = False
        cmbPVFlussoCatastoFabbricati.Enabled = False
        cmbElaborazione1TipoConfrontoIndirizzo.Enabled = False
        chkElaborazione1IncludiCivico.Enabled = False
        chkElaborazione1IncludiSoloFoglioNumero.Enabled = False
        txtElaborazione1MarginePercentualeSup80.Enabled = False

        ' Order: section, sheet, number, year, only-active flag, category filter, flow ID, address
        ' comparison index, include-civic flag, only sheet/number flag, margin, file name.
        bckElaborazione1.RunWorkerAsync(
            New Object() _
            {
                txtFiltroSezione.Text,
                txtFiltroFoglio.Text,
                txtFiltroNumero.Text,
                txtElaborazione1AnnoVerificaNucleoFamiliare.Text,
                chkFiltroSoloAttive.Checked,
                OttieniCategorieFiltro(grdElaborazione1FiltroCategorie),
                ComboOttieniValore(cmbPVFlussoCatastoFabbricati),
                cmbElaborazione1TipoConfrontoIndirizzo.SelectedIndex,
                chkElaborazione1IncludiCivico.Checked,
                chkElaborazione1IncludiSoloFoglioNumero.Checked,
                txtElaborazione1MarginePercentualeSup80.Text,
                txtNomeFile.Text
            }
        )


    End Sub

    ''' <summary>
    ''' The run is not stopped here. Elaborazione1Annulla sets a request, and the final report comes
    ''' from RunWorkerCompleted.
    ''' </summary>
    Private Sub btnAnnullaElaborazione1_Click(sender As System.Object, e As System.EventArgs) Handles btnAnnullaElaborazione1.Click

        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then Exit Sub

        myElab.Elaborazione1Annulla()

        lblMessaggio.Text = "Annullamento in corso"

    End Sub

#End Region

#Region "Avanzamento"

    ''' <summary>
    ''' Raised from the worker thread. When called off the UI thread, it re-runs itself
    ''' synchronously on the UI thread through Invoke and then returns.
    ''' </summary>
    Public Sub myElab_AvanzamentoElaborazione1() Handles myElab.AvanzamentoElaborazione1

        If Me.InvokeRequired Then
            Me.Invoke(New Report15BonificaBancaDatiDenunceTarsu.AvanzamentoElaborazione1Delegato(AddressOf myElab_AvanzamentoElaborazione1))
            Exit Sub
        End If

        ' Maximum is set before Value so that Value never exceeds the range, which the ProgressBar
        ' would reject.
        pbxStatoElaborazione.Maximum = myElab.Elaborazione1NumeroRecordElaborare
        pbxStatoElaborazione.Value = myElab.Elaborazione1ProgressoCorrente

        lblMessaggio.Text = "Analisi in corso del dettaglio " & myElab.Elaborazione1ProgressoCorrente.ToString &
            " di " & myElab.Elaborazione1NumeroRecordElaborare.ToString &
            " con " & myElab.Elaborazione1NumeroErrori.ToString & " errori"
        ' For example, 37 of 200 gives 18.50%. With zero records the Double division is 0/0, which
        ' does not throw but yields a non-numeric result.
        lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(CDbl(myElab.Elaborazione1ProgressoCorrente) / CDbl(myElab.Elaborazione1NumeroRecordElaborare) * 100, 2))

    End Sub

#End Region

#End Region

#Region "Elaborazione 2"

#Region "Click bottoni"

    Private Sub btnElaborazione2SelezionaDeseleziona_Click(sender As System.Object, e As System.EventArgs) Handles btnElaborazione2SelezionaDeseleziona.Click
        SelezionaDeseleziona(grdElaborazione2FiltroCategorie, elaborazione2Selezionate)
    End Sub

    Private Sub btnElaborazione2SalvaNome_Click(sender As System.Object, e As System.EventArgs) Handles btnElaborazione2SalvaNome.Click
        If dlgSalvaFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            txtElaborazione2NomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    ''' <summary>
    ''' The file path is required. The year is optional, but when given it must parse as an integer
    ''' from 2005 to 2020 inclusive. So "" passes, "2012" passes, and "2004" or "abc" fails. OrElse
    ''' means cnInt runs only after isLong succeeds.
    ''' </summary>
    Function Elaborazione2ControllaParametri() As Boolean

        If txtElaborazione2NomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnElaborazione2SalvaNome.Focus()
            Return False
        ElseIf txtElaborazione2AnnoVerificaNucleoFamiliare.Text.Trim <> "" And (Not isLong(txtElaborazione2AnnoVerificaNucleoFamiliare.Text, False) OrElse (cnInt(txtElaborazione2AnnoVerificaNucleoFamiliare.Text) < 2005 Or cnInt(txtElaborazione2AnnoVerificaNucleoFamiliare.Text) > 2020)) Then
            MessageBox.Show("Digitare un anno di verifica nucleo familiare valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtElaborazione2AnnoVerificaNucleoFamiliare.Focus()
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' Same lock-then-start pattern as Elaborazione 1, over this tab's own controls.
    ''' </summary>
    Private Sub btnElaborazione2Avvia_Click(sender As Object, e As EventArgs) Handles btnElaborazione2Avvia.Click
        If Not Elaborazione2ControllaParametri() Then Exit Sub

        btnElaborazione2Annulla.Visible = True
        btnElaborazione2Avvia.Visible = False
        btnElaborazione2SalvaNome.Enabled = False
        chkElaborazione2FiltroSoloAttive.Enabled = False
        grdElaborazione2FiltroCategorie.Enabled = False
        cmbPVElaborazione2FlussoCatastoFabbricati.Enabled = False

        txtElaborazione2AnnoVerificaNucleoFamiliare.Enabled = False
        cmbElaborazione2TipoConfrontoIndirizzo.Enabled = False
        chkElaborazione2IncludiCivico.Enabled = False
        chkElaborazione2EscludiSoloFoglioNumero.Enabled = False
        chkNonLeggereCatasto.Enabled = False

        ' Order: only-active flag, category filter, flow ID, year, address comparison index,
        ' include-civic flag, exclude sheet/number flag, file name, skip-cadastre flag.
        bckElaborazione2.RunWorkerAsync(
            New Object() _
            {
                chkElaborazione2FiltroSoloAttive.Checked,
                OttieniCategorieFiltro(grdElaborazione2FiltroCategorie),
                ComboOttieniValore(cmbPVElaborazione2FlussoCatastoFabbricati),
                txtElaborazione2AnnoVerificaNucleoFamiliare.Text,
                cmbElaborazione2TipoConfrontoIndirizzo.SelectedIndex,
                chkElaborazione2IncludiCivico.Checked,
                chkElaborazione2EscludiSoloFoglioNumero.Checked,
                txtElaborazione2NomeFile.Text,
                chkNonLeggereCatasto.Checked
            }
        )

    End Sub

    Private Sub btnElaborazione2Annulla_Click(sender As Object, e As EventArgs) Handles btnElaborazione2Annulla.Click

        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then Exit Sub

        ' Sets the cancel request only; completion and the cancelled message arrive through
        ' bckElaborazione2_RunWorkerCompleted.
        myElab.Elaborazione2Annulla()

        lblElaborazione2Messaggio.Text = "Annullamento in corso"

    End Sub

    Private Sub grdElaborazione2FiltroCategorie_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdElaborazione2FiltroCategorie.CellDoubleClick
        ' As on the first grid, only the header row double-click toggles every row.
        If e.RowIndex <> -1 Then Exit Sub
        SelezionaDeseleziona(grdElaborazione2FiltroCategorie, elaborazione2Selezionate)
    End Sub

#End Region

#Region "Esecuzione"

    ''' <summary>
    ''' The nine positions must match the array in btnElaborazione2Avvia_Click. Errors become
    ''' {False, message} for the completion handler.
    ''' </summary>
    Private Sub bckElaborazione2_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione2.DoWork

        Try

            myElab.Elaborazione2Avvia(
                e.Argument(0),
                e.Argument(1),
                e.Argument(2),
                e.Argument(3),
                e.Argument(4),
                e.Argument(5),
                e.Argument(6),
                e.Argument(7),
                e.Argument(8)
            )

            e.Result = New Object() {True, ""}

        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try

    End Sub

    ''' <summary>
    ''' Unlocks exactly the controls locked at start and clears the file name so the next run needs
    ''' a new one.
    ''' </summary>
    Private Sub bckElaborazione2_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione2.RunWorkerCompleted

        btnElaborazione2Annulla.Visible = False
        btnElaborazione2Avvia.Visible = True
        btnElaborazione2SalvaNome.Enabled = True
        chkElaborazione2FiltroSoloAttive.Enabled = True
        grdElaborazione2FiltroCategorie.Enabled = True
        cmbPVElaborazione2FlussoCatastoFabbricati.Enabled = True
        txtElaborazione2AnnoVerificaNucleoFamiliare.Enabled = True
        cmbElaborazione2TipoConfrontoIndirizzo.Enabled = True
        chkElaborazione2IncludiCivico.Enabled = True
        chkElaborazione2EscludiSoloFoglioNumero.Enabled = True
        chkNonLeggereCatasto.Enabled = True
        txtElaborazione2NomeFile.Clear()

        lblPercentualeElaborazione2.Text = ""
        pbxStatoElaborazione2.Value = 0
        lblElaborazione2Messaggio.Text = ""

        ' The cancel flag is checked before the success message, as in Elaborazione 1.
        If e.Result(0) Then
            If myElab.Elaborazione2Annullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            MessageBox.Show(
                "Elaborazione conclusa con successo:" +
                vbNewLine + " - Verificate " + CStr(myElab.Elaborazione2NumeroRecordElaborare) + " soggetti " +
                " - Generati " + CStr(myElab.Elaborazione2NumeroErrori) + " errori ",
                "Attenzione",
                MessageBoxButtons.OK,
                MessageBoxIcon.Information
            )
        Else
            MessageBox.Show(
                "Errore durante l'elaborazione: " & e.Result(1).ToString,
                "Attenzione",
                MessageBoxButtons.OK,
                MessageBoxIcon.Error
            )
        End If
    End Sub

#End Region

#Region "Avanzamento"

    ''' <summary>
    ''' Same thread marshalling as the Elaborazione 1 handler, using this tab's delegate type.
    ''' </summary>
    Public Sub myElab_AvanzamentoElaborazione2() Handles myElab.AvanzamentoElaborazione2

        If Me.InvokeRequired Then
            Me.Invoke(New Report15BonificaBancaDatiDenunceTarsu.AvanzamentoElaborazione2Delegato(AddressOf myElab_AvanzamentoElaborazione2))
            Exit Sub
        End If

        ' Maximum is again assigned before Value to keep Value in range.
        pbxStatoElaborazione2.Maximum = myElab.Elaborazione2NumeroRecordElaborare
        pbxStatoElaborazione2.Value = myElab.Elaborazione2ProgressoCorrente

        lblElaborazione2Messaggio.Text = "Analisi in corso del dettaglio " & myElab.Elaborazione2ProgressoCorrente.ToString &
            " di " & myElab.Elaborazione2NumeroRecordElaborare.ToString &
            " con " & myElab.Elaborazione2NumeroErrori.ToString & " errori"
        ' Same percentage formula, using the Elaborazione 2 counters.
        lblPercentualeElaborazione2.Text = String.Format("{0:F2}%", Math.Round(CDbl(myElab.Elaborazione2ProgressoCorrente) / CDbl(myElab.Elaborazione2NumeroRecordElaborare) * 100, 2))

    End Sub

#End Region

#End Region

#End Region

End Class
