''' <summary>
''' Runs two independent report elaborations, each on its own tab, over a building flow picked in a
''' combo box and the categories ticked in a grid. Load fills both combos and both grids. Each Start
''' button checks the output file name, locks that tab's inputs, packs them into an object array and
''' passes it to a BackgroundWorker whose DoWork calls the single shared myElab. myElab raises
''' progress events that are marshalled to the UI thread to move the bar and labels, and cancel
''' requests go through its Annulla methods. RunWorkerCompleted unlocks the inputs, clears the file
''' name and reports success, cancellation or the exception message.
''' </summary>
Public Class frmReportBonificaBancaDatiDenunceTarsu
    Inherits TaresForm

    ''' <summary>
    ''' The one instance serves both elaborations; its counters and Annullata flags are read back
    ''' once a worker finishes, and WithEvents lets the progress handlers below attach to it.
    ''' </summary>
    Private WithEvents myElab As New ReportBonificaBancaDatiDenunceTarsu
    ''' <summary>
    ''' Becomes True the first time the second grid is ticked, so later tab switches keep the user's
    ''' choices.
    ''' </summary>
    Dim caricamentoInizialeCompletato As Boolean = False
    ''' <summary>
    ''' Whether grid 1 is all ticked; it starts True because RiempiCombo ticks every row, and
    ''' SelezionaDeseleziona flips it through its ByRef parameter.
    ''' </summary>
    Dim selezionate As Boolean = True
    ''' <summary>
    ''' Same role for grid 2; it starts True because the first tab change ticks every row of that
    ''' grid.
    ''' </summary>
    Dim elaborazione2Selezionate As Boolean = True

    Private Sub frmEnterpriseReport15_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        RiempiCombo()

    End Sub



    ''' <summary>
    ''' Both combos get the same flow query; each description joins TipologiaEstrazione with ' del '
    ''' and DataElaborazione when DataSelezione is NULL, otherwise ' al ' and DataSelezione, then
    ''' the record count in parentheses.
    ''' </summary>
    Public Sub RiempiCombo()

        ' Flusso fabbricati
        Fn.ComboRiempi(cmbPVFlussoCatastoFabbricati, Catasto.RicercaRiepilogoFlussi("IDImport," + DB.Concat("TipologiaEstrazione", DB.IIf("DataSelezione IS NULL", DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), "' ('", DB.fCnStr("NumeroRecord"), "' record)'") + " AS Descrizione", "DataSelezione,DataElaborazione", "fabb"), "Descrizione", "IDImport", False, True)
        ' Preselects the last entry when the list is not empty.
        If cmbPVFlussoCatastoFabbricati.Items.Count > 0 Then cmbPVFlussoCatastoFabbricati.SelectedIndex = cmbPVFlussoCatastoFabbricati.Items.Count - 1


        ' Flusso fabbricati elaborazione 2
        Fn.ComboRiempi(cmbPVElaborazione2FlussoCatastoFabbricati, Catasto.RicercaRiepilogoFlussi("IDImport," + DB.Concat("TipologiaEstrazione", DB.IIf("DataSelezione IS NULL", DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), "' ('", DB.fCnStr("NumeroRecord"), "' record)'") + " AS Descrizione", "DataSelezione,DataElaborazione", "fabb"), "Descrizione", "IDImport", False, True)
        ' The second tab gets its own last-entry default, so the two runs may use different flows.
        If cmbPVElaborazione2FlussoCatastoFabbricati.Items.Count > 0 Then cmbPVElaborazione2FlussoCatastoFabbricati.SelectedIndex = cmbPVElaborazione2FlussoCatastoFabbricati.Items.Count - 1


        ' Categorie elaborazione 1
        Dim Tabella As DataTable
        ' Cells(0) of each row is treated as the tick box by every method in this form.
        Tabella = Catasto.OttieniFabbricatiCategorie("", True)
        Fn.GrigliaRiempi(Me.grdElaborazione1FiltroCategorie, Tabella)

        ' Hidden, but OttieniCategorieFiltro still reads it to build the category list.
        grdElaborazione1FiltroCategorie.Columns("ID").Visible = False

        grdElaborazione1FiltroCategorie.Columns("DescCategoria").Width = 145
        grdElaborazione1FiltroCategorie.Columns("DescCategoria").HeaderText = "Categoria"
        grdElaborazione1FiltroCategorie.Columns("DescCategoria").SortMode = DataGridViewColumnSortMode.NotSortable
        ' Read-only, so only the tick column can be edited.
        grdElaborazione1FiltroCategorie.Columns("DescCategoria").ReadOnly = True

        'SELEZIONATO
        For Each r As DataGridViewRow In grdElaborazione1FiltroCategorie.Rows
            ' Everything starts ticked, which OttieniCategorieFiltro turns into an empty string
            ' meaning no category filter.
            r.Cells(0).Value = True
        Next

        ' Categorie elaborazione 2
        Dim Tabella2 As DataTable
        ' Unlike grid 1, this grid is not ticked here; the first tab change does it.
        Tabella2 = Catasto.OttieniFabbricatiCategorie("", True)
        Fn.GrigliaRiempi(Me.grdElaborazione2FiltroCategorie, Tabella2)

        grdElaborazione2FiltroCategorie.Columns("ID").Visible = False

        grdElaborazione2FiltroCategorie.Columns("DescCategoria").Width = 232
        grdElaborazione2FiltroCategorie.Columns("DescCategoria").HeaderText = "Categoria"
        grdElaborazione2FiltroCategorie.Columns("DescCategoria").SortMode = DataGridViewColumnSortMode.NotSortable
        grdElaborazione2FiltroCategorie.Columns("DescCategoria").ReadOnly = True



    End Sub


    '' Evento per la gestione del caricamento iniziale selezionate
    Private Sub tabSelezionaElaborazione_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabSelezionaElaborazione.SelectedIndexChanged
        ' Runs its body only once; without the flag every tab switch would re-tick grid 2 and undo
        ' the user's choices.
        If caricamentoInizialeCompletato = False Then

            ' Categorie elaborazione 2
            For Each r As DataGridViewRow In grdElaborazione2FiltroCategorie.Rows
                r.Cells(0).Value = True
            Next
            caricamentoInizialeCompletato = True
        End If
    End Sub

    ''' <summary>
    ''' Builds the category filter for one grid: "" when every row is ticked (also when the grid has
    ''' no rows), a comma list of quoted IDs when some are, and a quoted placeholder when none are.
    ''' </summary>
    Public Function OttieniCategorieFiltro(ByVal grdCategoria As DataGridView) As String

        Dim TuttoSelezionato As Boolean = True
        Dim ListaCategorie As String = ""
        For Each r As DataGridViewRow In grdCategoria.Rows
            ' An unticked row only clears TuttoSelezionato; a ticked one appends its ID quoted and
            ' followed by a comma.
            If r.Cells(0).Value = False Then
                TuttoSelezionato = False
            Else
                ListaCategorie = ListaCategorie & "'" & r.Cells("ID").Value.ToString & "',"
            End If
        Next
        If TuttoSelezionato Then
            Return ""
        Else
            If ListaCategorie = "" Then
                ' A quoted placeholder instead of "", so an all-unticked grid is not read as the
                ' all-ticked no-filter case.
                Return "'ççççççç'"
            Else
                ' Drops the trailing comma: with A and C ticked and B not, "'A','C'," becomes
                ' "'A','C'".
                Return ListaCategorie.Substring(0, ListaCategorie.Length - 1)
            End If
        End If

    End Function

    Private Sub btnSelezionaDeseleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelezionaDeseleziona.Click
        ' Toggles every row of grid 1 and keeps the selezionate field in step.
        SelezionaDeseleziona(grdElaborazione1FiltroCategorie, selezionate)

    End Sub

    Private Sub grdFiltroCategorie_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdElaborazione1FiltroCategorie.CellDoubleClick

        ' RowIndex -1 is the header row, so double-clicking the header toggles every row like the
        ' button does.
        If e.RowIndex = -1 Then

            SelezionaDeseleziona(grdElaborazione1FiltroCategorie, selezionate)

        End If

    End Sub

    ''' <summary>
    ''' With statoSel True every row is unticked and statoSel becomes False; the next call ticks
    ''' them all again. From the starting True state, the first click clears the grid.
    ''' </summary>
    Public Sub SelezionaDeseleziona(ByVal grdFiltroCategoriaCorrente As DataGridView, ByRef statoSel As Boolean)


        ' Clears highlighted rows so the toggle does not look like a selection.
        grdFiltroCategoriaCorrente.ClearSelection()
        For Each r As DataGridViewRow In grdFiltroCategoriaCorrente.Rows

            If statoSel = True Then
                r.Cells(0).Value = False
            Else
                r.Cells(0).Value = True
            End If
        Next


        ' ByRef, so the caller's field records the new state for the next toggle.
        statoSel = Not statoSel

        ' Makes a cell still in edit mode show the value just written.
        grdFiltroCategoriaCorrente.RefreshEdit()

    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click

        ' The same dialog serves both tabs; only the target text box differs.
        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then

            txtNomeFile.Text = dlgSalvaFile.FileName

        End If

    End Sub

    Private Sub bckElaborazione1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione1.DoWork

        Try

            ' Indexes 0 to 10 must match the order of the array built in
            ' btnAvviaElaborazione1_Click.
            myElab.Elaborazione1Avvia(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5), e.Argument(6), e.Argument(7), e.Argument(8), e.Argument(9), e.Argument(10))
            ' Result is {success, message}; RunWorkerCompleted reads index 0 and, on failure,
            ' index 1.
            e.Result = {True, ""}

        Catch ex As Exception
            ' The exception is turned into a result, so RunWorkerCompleted always gets the
            ' two-element array.
            e.Result = {False, ex.Message}

        End Try

    End Sub

    Private Sub bckElaborazione1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione1.RunWorkerCompleted

        ' Undoes exactly the locking done in btnAvviaElaborazione1_Click.
        btnAnnullaElaborazione1.Visible = False
        btnAvviaElaborazione1.Visible = True
        btnSalvaNome.Enabled = True
        txtFiltroSezione.Enabled = True
        txtFiltroFoglio.Enabled = True
        txtFiltroNumero.Enabled = True
        chkFiltroSoloAttive.Enabled = True
        chkElaborazione1IncludiSoloFoglioNumero.Enabled = True
        grdElaborazione1FiltroCategorie.Enabled = True
        cmbPVFlussoCatastoFabbricati.Enabled = True
        cmbElaborazione1TipoConfrontoIndirizzo.Enabled = True
        chkElaborazione1IncludiCivico.Enabled = True
        txtElaborazione1MarginePercentualeSup80.Enabled = True

        ' Clearing the name means the next run fails Elaborazione1ControllaParametri until a file
        ' is chosen again.
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        If e.Result(0) Then

            ' A cancelled run ends without an exception, so the Annullata flag is what tells it
            ' apart from a completed one.
            If myElab.Elaborazione1Annullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & " - Verificate " & myElab.Elaborazione1NumeroRecordElaborare & " immobili " & " - Generati " & myElab.Elaborazione1NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub

    Public Function Elaborazione1ControllaParametri() As Boolean

        ' The file name is the only input checked here; the other filters go to the worker as they
        ' are.
        If txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True

    End Function
    Private Sub btnAvviaElaborazione1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione1.Click

        ' When the check fails, nothing is locked and no worker starts.
        If Elaborazione1ControllaParametri() Then

            btnAnnullaElaborazione1.Visible = True
            btnAvviaElaborazione1.Visible = False
            btnSalvaNome.Enabled = False
            txtFiltroSezione.Enabled = False
            txtFiltroFoglio.Enabled = False
            txtFiltroNumero.Enabled = False
            chkFiltroSoloAttive.Enabled = False
            chkElaborazione1IncludiSoloFoglioNumero.Enabled = False
            grdElaborazione1FiltroCategorie.Enabled = False
            cmbPVFlussoCatastoFabbricati.Enabled = False
            cmbElaborazione1TipoConfrontoIndirizzo.Enabled = False
            chkElaborazione1IncludiCivico.Enabled = False
            txtElaborazione1MarginePercentualeSup80.Enabled = False

            ' The filter text boxes and the margin are passed as raw text; the categories as the
            ' string from OttieniCategorieFiltro.
            bckElaborazione1.RunWorkerAsync({txtFiltroSezione.Text, txtFiltroFoglio.Text, txtFiltroNumero.Text, chkFiltroSoloAttive.Checked, OttieniCategorieFiltro(grdElaborazione1FiltroCategorie), Fn.ComboOttieniValore(cmbPVFlussoCatastoFabbricati), cmbElaborazione1TipoConfrontoIndirizzo.SelectedIndex, chkElaborazione1IncludiCivico.Checked, chkElaborazione1IncludiSoloFoglioNumero.Checked, txtElaborazione1MarginePercentualeSup80.Text, txtNomeFile.Text})

        End If


    End Sub

    Private Sub btnAnnullaElaborazione1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione1.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Only asks myElab to stop; the worker ends later and RunWorkerCompleted shows the
            ' cancellation.
            myElab.Elaborazione1Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    Public Sub myElab_AvanzamentoElaborazione1() Handles myElab.AvanzamentoElaborazione1
        ' The event can be raised from the worker thread, so the handler calls itself again on the
        ' UI thread before touching controls.
        If Me.InvokeRequired() Then
            Me.Invoke(New ReportBonificaBancaDatiDenunceTarsu.AvanzamentoElaborazione1Delegato(AddressOf myElab_AvanzamentoElaborazione1))
        Else
            ' Maximum is set before Value, so Value stays within the bar's range as the total
            ' becomes known.
            pbxStatoElaborazione.Maximum = myElab.Elaborazione1NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.Elaborazione1ProgressoCorrente

            lblMessaggio.Text = "Analisi in corso del dettaglio " & myElab.Elaborazione1ProgressoCorrente.ToString & " di " & myElab.Elaborazione1NumeroRecordElaborare.ToString & " con " & myElab.Elaborazione1NumeroErrori.ToString & " errori"
            ' For example, 50 of 200 records gives 50 / 200 * 100 = 25, shown as "25.00%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(myElab.Elaborazione1ProgressoCorrente / myElab.Elaborazione1NumeroRecordElaborare * 100, 2))
        End If
    End Sub

    Private Sub btnElaborazione2SelezionaDeseleziona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElaborazione2SelezionaDeseleziona.Click

        ' Uses elaborazione2Selezionate, so the toggle states of the two grids stay separate.
        SelezionaDeseleziona(grdElaborazione2FiltroCategorie, elaborazione2Selezionate)

    End Sub

    Private Sub btnElaborazione2SalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElaborazione2SalvaNome.Click

        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then

            txtElaborazione2NomeFile.Text = dlgSalvaFile.FileName

        End If
    End Sub

    Public Function Elaborazione2ControllaParametri() As Boolean

        ' Same check as Elaborazione1ControllaParametri, on the second tab's file name.
        If txtElaborazione2NomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            btnElaborazione2SalvaNome.Focus()
            Return False
        End If

        Return True

    End Function

    Private Sub btnElaborazione2Avvia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElaborazione2Avvia.Click

        ' This tab has no section, sheet, number or margin inputs, so only its own controls are
        ' locked.
        If Elaborazione2ControllaParametri() Then

            btnElaborazione2Annulla.Visible = True
            btnElaborazione2Avvia.Visible = False
            btnElaborazione2SalvaNome.Enabled = False
            chkElaborazione2FiltroSoloAttive.Enabled = False
            chkElaborazione2EscludiSoloFoglioNumero.Enabled = False
            grdElaborazione2FiltroCategorie.Enabled = False
            cmbPVElaborazione2FlussoCatastoFabbricati.Enabled = False
            cmbElaborazione2TipoConfrontoIndirizzo.Enabled = False
            chkElaborazione2IncludiCivico.Enabled = False

            ' Seven elements whose order bckElaborazione2_DoWork relies on, with the file name
            ' last.
            bckElaborazione2.RunWorkerAsync({chkElaborazione2FiltroSoloAttive.Checked, OttieniCategorieFiltro(grdElaborazione2FiltroCategorie), Fn.ComboOttieniValore(cmbPVElaborazione2FlussoCatastoFabbricati), cmbElaborazione2TipoConfrontoIndirizzo.SelectedIndex, chkElaborazione2IncludiCivico.Checked, chkElaborazione2EscludiSoloFoglioNumero.Checked, txtElaborazione2NomeFile.Text})

        End If


    End Sub


    Private Sub btnElaborazione2Annulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElaborazione2Annulla.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' As on the first tab, this is only a request; completion is reported by
            ' bckElaborazione2_RunWorkerCompleted.
            myElab.Elaborazione2Annulla()
            lblElaborazione2Messaggio.Text = "Annullamento in corso"
        End If
    End Sub

    Private Sub grdElaborazione2FiltroCategorie_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdElaborazione2FiltroCategorie.CellDoubleClick

        ' A header double-click toggles the whole of grid 2.
        If e.RowIndex = -1 Then

            SelezionaDeseleziona(grdElaborazione2FiltroCategorie, elaborazione2Selezionate)

        End If

    End Sub


    Private Sub bckElaborazione2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione2.DoWork
        Try

            ' Indexes 0 to 6 follow the array built in btnElaborazione2Avvia_Click.
            myElab.Elaborazione2Avvia(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5), e.Argument(6))
            e.Result = {True, ""}

        Catch ex As Exception
            e.Result = {False, ex.Message}

        End Try
    End Sub

    Private Sub bckElaborazione2_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione2.RunWorkerCompleted

        btnElaborazione2Annulla.Visible = False
        btnElaborazione2Avvia.Visible = True
        btnElaborazione2SalvaNome.Enabled = True
        chkElaborazione2FiltroSoloAttive.Enabled = True
        chkElaborazione2EscludiSoloFoglioNumero.Enabled = True
        grdElaborazione2FiltroCategorie.Enabled = True
        cmbPVElaborazione2FlussoCatastoFabbricati.Enabled = True
        cmbElaborazione2TipoConfrontoIndirizzo.Enabled = True
        chkElaborazione2IncludiCivico.Enabled = True

        txtElaborazione2NomeFile.Clear()
        lblPercentualeElaborazione2.Text = ""
        pbxStatoElaborazione2.Value = 0
        lblElaborazione2Messaggio.Text = ""

        ' Index 0 is False only when Elaborazione2Avvia threw; index 1 then holds the message.
        If e.Result(0) Then

            ' The Annullata flag separates a cancelled run from a completed one; the second run's
            ' total is reported as subjects rather than buildings.
            If myElab.Elaborazione2Annullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else

                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & " - Verificate " & myElab.Elaborazione2NumeroRecordElaborare & " soggetti " & " - Generati " & myElab.Elaborazione2NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub


    Public Sub myElab_AvanzamentoElaborazione2() Handles myElab.AvanzamentoElaborazione2
        If Me.InvokeRequired() Then
            ' Re-runs on the UI thread when raised from the worker.
            Me.Invoke(New ReportBonificaBancaDatiDenunceTarsu.AvanzamentoElaborazione2Delegato(AddressOf myElab_AvanzamentoElaborazione2))
        Else
            pbxStatoElaborazione2.Maximum = myElab.Elaborazione2NumeroRecordElaborare
            pbxStatoElaborazione2.Value = myElab.Elaborazione2ProgressoCorrente

            lblElaborazione2Messaggio.Text = "Analisi in corso del dettaglio " & myElab.Elaborazione2ProgressoCorrente.ToString & " di " & myElab.Elaborazione2NumeroRecordElaborare.ToString & " con " & myElab.Elaborazione2NumeroErrori.ToString & " errori"
            ' Same percentage as the first tab: 30 of 120 gives 25, shown as "25.00%".
            lblPercentualeElaborazione2.Text = String.Format("{0:F2}%", Math.Round(myElab.Elaborazione2ProgressoCorrente / myElab.Elaborazione2NumeroRecordElaborare * 100, 2))
        End If
    End Sub

End Class
