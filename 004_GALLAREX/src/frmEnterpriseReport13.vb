''' <summary>
''' A Windows form that collects a cadastral-building import flow, a category filter,
''' section/sheet/number filters and an output file path. It then runs the Report13UnitaCostruzione
''' analysis on a BackgroundWorker. The start button locks the inputs and hands the values to the
''' worker as one object array. Progress events from the analysis object are marshalled back to the
''' UI thread to drive the progress bar and labels. On completion the inputs are unlocked and the
''' outcome is reported: success, cancelled or error.
''' </summary>
Public Class frmEnterpriseReport13

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click

        ' Only a confirmed dialog updates the path; cancelling keeps whatever path was there
        ' before.
        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

#Region "Gestione Elaborazione"

    ''' <summary>
    ''' Declared WithEvents so myElab_AvanzamentoElaborazione receives its progress events; the same
    ''' instance is reused for every run, and its counters are read after completion.
    ''' </summary>
    Private WithEvents myElab As Report13UnitaCostruzione = New Report13UnitaCostruzione

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
            ' This only asks the running analysis to stop; the worker still ends normally, and
            ' RunWorkerCompleted checks ElaborazioneAnnullata to report the cancellation.
            myElab.Annulla()
            lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Returns False and moves focus to the browse button when the path is blank or whitespace
    ''' only, because the path can only be set through the save dialog.
    ''' </summary>
    Function ControllaParametri() As Boolean

        If Me.txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.btnSalvaNome.Focus()
            Return False
        End If

        Return True
    End Function

    Private Sub btnAvviaElaborazione_Click(sender As System.Object, e As System.EventArgs) Handles btnAvviaElaborazione.Click

        '----------------------------------------------------- Controllo parametri
        If ControllaParametri() = False Then
            Exit Sub
        End If
        '-----------------------------------------------------------------------

        btnAnnullaElaborazione.Visible = True
        ' Inputs are locked while the worker runs so the values already passed to it cannot drift
        ' from what the form shows.
        btnAvviaElaborazione.Visible = False
        btnSalvaNome.Enabled = False
        Me.cmbPVFlussoCatastoFabbricati.Enabled = False
        Me.grdFiltroCategorie.Enabled = False
        Me.txtFiltroSezione.Enabled = False
        Me.txtFiltroFoglio.Enabled = False
        Me.txtFiltroNumero.Enabled = False
        Me.chkConcatenaCivico.Enabled = False

        ' Every value is read here on the UI thread, because DoWork runs on a worker thread. The
        ' array order must match the indexes e.Argument(0) to e.Argument(6) used in DoWork.
        bckElaborazione.RunWorkerAsync(New Object() {Fn.ComboOttieniValore(cmbPVFlussoCatastoFabbricati), OttieniCategorieFiltro, Me.txtFiltroSezione.Text, Me.txtFiltroFoglio.Text, Me.txtFiltroNumero.Text, Me.chkConcatenaCivico.Checked, txtNomeFile.Text})
    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try
            ' Any exception is caught and turned into a {False, message} result, so
            ' RunWorkerCompleted always gets a two-element array and never has to read e.Error.
            myElab.AvviaAnalisiImmobiliCatasto(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5), e.Argument(6))
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub


    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted

        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        Me.cmbPVFlussoCatastoFabbricati.Enabled = True
        Me.grdFiltroCategorie.Enabled = True
        Me.txtFiltroSezione.Enabled = True
        Me.txtFiltroFoglio.Enabled = True
        Me.txtFiltroNumero.Enabled = True
        Me.chkConcatenaCivico.Enabled = True

        ' The file name is cleared after every run, so each new run has to pick an output path
        ' again.
        Me.txtNomeFile.Clear()
        Me.lblPercentuale.Text = ""
        Me.pbxStatoElaborazione.Value = 0
        Me.lblMessaggio.Text = ""

        ' A True flag covers both a full run and a cancelled one; ElaborazioneAnnullata tells the
        ' two apart.
        If e.Result(0) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbNewLine & " - Verificate " & myElab.NumeroRecordElaborare & " immobili " & " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " + e.Result(1).ToString(), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

#Region "Eventi Classe Elaborazione"

    '---------------------------------------------------------------------------------------------------------------------------------
    ' Gestione dell'evento di avanzamento dell'elaborazione
    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione

        ' Progress events come from the worker thread, so the handler re-invokes itself on the UI
        ' thread before touching any controls.
        If Me.InvokeRequired Then
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else
            ' Maximum is set before Value so the current progress stays within the bar's range as
            ' the total becomes known.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente

            lblMessaggio.Text = "Analisi in corso dell'immobile " + myElab.ProgressoCorrente.ToString + " di " + myElab.NumeroRecordElaborare.ToString + " con " + myElab.NumeroErrori.ToString + " errori"
            ' For example, 37 of 150 gives 24.666…, rounded to 24.67 and shown as "24.67%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((CType(myElab.ProgressoCorrente, Double) / CType(myElab.NumeroRecordElaborare, Double)) * 100, 2))


        End If

    End Sub

#End Region

#End Region

    Private Sub frmEnterpriseReport1_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        ' Both connections are opened before RiempiCombo, because filling the combo and grid
        ' queries the database.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica)
        RiempiCombo()

    End Sub

    Sub RiempiCombo()

        ' Each flow's description joins TipologiaEstrazione with " del " plus DataElaborazione
        ' when DataSelezione is NULL, or " al " plus DataSelezione otherwise, followed by " (N
        ' record)". The text is shown to the user and IDImport is the selected value.
        Fn.ComboRiempi(cmbPVFlussoCatastoFabbricati, _
                       Catasto.RicercaRiepilogoFlussi("IDImport," + _
                            DB.Concat("TipologiaEstrazione", _
                                      DB.IIf("DataSelezione IS NULL", _
                                                DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), _
                                                DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), _
                                            "' ('", _
                                            DB.fCnStr("NumeroRecord"), _
                                            "' record)'") + _
                                            " AS Descrizione", "DataElaborazione", "fabb"), "Descrizione", "IDImport", False, True)

        ' Preselects the first flow, in the order given by DataElaborazione, when any exist.
        If cmbPVFlussoCatastoFabbricati.Items.Count > 0 Then
            cmbPVFlussoCatastoFabbricati.SelectedIndex = 0
        End If

        'Riempie la griglia delle categorie
        Fn.GrigliaRiempi(grdFiltroCategorie, _
                         Catasto.OttieniFabbricatiCategorie("", True))

        ' Only DescCategoria is shown to the user. ID stays hidden because OttieniCategorieFiltro
        ' reads it to build the filter.
        grdFiltroCategorie.Columns("ID").Visible = False
        grdFiltroCategorie.Columns("DescCategoria").Width = 145
        grdFiltroCategorie.Columns("DescCategoria").HeaderText = "Categoria"
        grdFiltroCategorie.Columns("DescCategoria").SortMode = DataGridViewColumnSortMode.NotSortable
        grdFiltroCategorie.Columns("DescCategoria").ReadOnly = True
        '----------------------------------------------------- SELEZIONA TUTTO
        For Each dr As DataGridViewRow In grdFiltroCategorie.Rows
            ' Cell 0 holds the selection flag, and every category starts checked, which matches
            ' the initial True value of selezionate.
            dr.Cells(0).Value = True
        Next

    End Sub

    Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while the worker is busy, so the form and myElab outlive the running
        ' analysis.
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

    Public Function OttieniCategorieFiltro() As String
        '-----------------------------------------------------------------------------
        'Popola la stringa di condizione da applicare al filtro SQL sul successivo
        'DB verso cui eseguire le statistiche
        Dim flagTutte As Boolean = True 'Indica che nessun filtro è stato impostato e quindi vanno prese tutte le partite.
        ' Collects the checked IDs as quoted, comma-terminated values.
        Dim mystring As String = ""

        'Determino le categorie selezionate
        For Each dr As DataGridViewRow In grdFiltroCategorie.Rows
            ' An unset cell compares equal to False in Visual Basic, so it counts as unchecked.
            If dr.Cells(0).Value = False Then
                flagTutte = False
            Else
                mystring = mystring + "'" + dr.Cells("ID").Value.ToString + "',"
            End If
        Next

        'Estraggo le categorie
        If flagTutte Then
            ' An empty string means no category filter at all, which happens only when every row
            ' is checked.
            OttieniCategorieFiltro = ""
        Else
            If mystring = "" Then
                ' When no row is checked, a fixed quoted literal is returned instead of an empty
                ' string, so the caller gets a real filter rather than the "all categories"
                ' result.
                OttieniCategorieFiltro = "'ççççççç'"
            Else
                ' Drops the trailing comma. For example, rows A1 checked, A2 unchecked and A3
                ' checked give "'A1','A3',", which becomes "'A1','A3'".
                OttieniCategorieFiltro = mystring.Substring(0, mystring.Length - 1)
            End If
        End If
    End Function

    Private Sub btnSelezionaDeseleziona_Click(sender As System.Object, e As System.EventArgs) Handles btnSelezionaDeseleziona.Click
        SelezionaDeseleziona()
    End Sub

    Private Sub grdFiltroCategorie_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdFiltroCategorie.CellDoubleClick
        ' RowIndex -1 is the column-header row, so double-clicking the header toggles every row.
        If e.RowIndex = -1 Then SelezionaDeseleziona()
    End Sub

    ''' <summary>
    ''' Tracks only this toggle: True means the last bulk action checked every row. Checkboxes the
    ''' user ticks one by one do not update it.
    ''' </summary>
    Dim selezionate As Boolean = True
    Sub SelezionaDeseleziona()
        ' Controllo dell'intera griglia se selezionata o meno
        grdFiltroCategorie.ClearSelection()
        For Each dr As DataGridViewRow In grdFiltroCategorie.Rows
            If selezionate Then
                dr.Cells(0).Value = False
            Else
                dr.Cells(0).Value = True
            End If
        Next
        selezionate = Not (selezionate)
        ' Refreshes any cell currently being edited so it shows the new value.
        grdFiltroCategorie.RefreshEdit()

    End Sub

End Class
