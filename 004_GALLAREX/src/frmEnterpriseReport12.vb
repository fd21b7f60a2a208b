''' <summary>
''' Collects the parameters for a couple-verification export: year, couple-type filter, cadastre
''' buildings flow, owner-couples flag, an optional building-category filter and an output file. It
''' then runs myElab.AvviaVerifica on the bckElaborazione BackgroundWorker. While the worker runs,
''' the input controls are disabled and swapped for a cancel button; RunWorkerCompleted restores
''' them and reports the counters that myElab gathered. Progress events raised by myElab during the
''' run are marshalled back to the UI thread to update the bar and labels. The form refuses to close
''' while the worker is busy.
''' </summary>
Public Class frmEnterpriseReport12
    ''' <summary>
    ''' One instance is reused for every run, so the counters read after completion belong to the
    ''' last run; WithEvents lets myElab_AvanzamentoElaborazione receive its progress events.
    ''' </summary>
    Private WithEvents myElab As New Report12VerificaCoppieSeparate

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        If (Me.dlgSalvaFile.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Me.txtNomeFile.Text = Me.dlgSalvaFile.FileName
        End If
    End Sub

    ''' <summary>
    ''' Annulla is only a request while the worker keeps running; the actual outcome is reported in
    ''' RunWorkerCompleted through myElab.ElaborazioneAnnullata.
    ''' </summary>
    Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        If (MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes) Then
            myElab.Annulla()
            Me.lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, moving focus to the control to fix; the
    ''' year is only checked for being numeric, not for its range.
    ''' </summary>
    Function ControllaParametri() As Boolean

        If (txtPVAnno.Text.Trim = "") Then
            MessageBox.Show("Impostare l'anno da controllare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False
        ElseIf (Not isLong(txtPVAnno.Text, False)) Then
            MessageBox.Show("L'anno da controllare deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtPVAnno.Focus()
            Return False
        ElseIf (Me.txtNomeFile.Text.Trim = "") Then
            MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.btnSalvaNome.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click
        If ControllaParametri() Then
            Me.btnAnnullaElaborazione.Visible = True
            Me.btnAvviaElaborazione.Visible = False
            Me.btnSalvaNome.Enabled = False
            Me.txtPVAnno.Enabled = False
            Me.cmbPVFlussoCatastoFabbricati.Enabled = False
            Me.cmbFiltroTipoCoppie.Enabled = False
            Me.chkPVCoppieProprietarie.Enabled = False
            Me.grdFiltroCategorie.Enabled = False
            Me.chkFiltraCategorie.Enabled = False
            ' The six values are read here on the UI thread, and their order must match the
            ' indices DoWork passes to AvviaVerifica; the year goes as its raw text.
            Me.bckElaborazione.RunWorkerAsync(New Object(5) {Me.txtPVAnno.Text, Me.cmbFiltroTipoCoppie.SelectedIndex, ComboOttieniValore(Me.cmbPVFlussoCatastoFabbricati), Me.chkPVCoppieProprietarie.Checked, OttieniCategorieFiltro(), Me.txtNomeFile.Text})
        End If
    End Sub

    ''' <summary>
    ''' Exceptions are caught and turned into {False, message} in e.Result, so RunWorkerCompleted
    ''' reads e.Result instead of e.Error; a cancelled run also returns True.
    ''' </summary>
    Private Sub bckElaborazione_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Try
            myElab.AvviaVerifica(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4), e.Argument(5))

            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub

    ''' <summary>
    ''' Re-enables exactly the controls disabled in btnAvviaElaborazione_Click.
    ''' </summary>
    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
        Me.btnAnnullaElaborazione.Visible = False
        Me.btnAvviaElaborazione.Visible = True
        Me.btnSalvaNome.Enabled = True
        Me.txtPVAnno.Enabled = True
        Me.cmbFiltroTipoCoppie.Enabled = True
        Me.cmbPVFlussoCatastoFabbricati.Enabled = True
        Me.chkPVCoppieProprietarie.Enabled = True
        Me.grdFiltroCategorie.Enabled = True
        Me.chkFiltraCategorie.Enabled = True

        ' Clearing the file name forces a new file to be picked before another run, since
        ' ControllaParametri rejects an empty name.
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' Result(0) only separates an exception from a normal return, so cancellation is told
        ' apart from success by asking myElab afterwards.
        If e.Result(0) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & " - Verificati " & myElab.NumeroRecordElaborare & " accoppiamenti  - Esportati " & myElab.NumeroCoppia & " verifiche per coppie  - Esportati " & myElab.NumeroCoppiaDivorziata & " verifiche per coppie divorziate  - Esportati " & myElab.NumeroCoppiaConiugeNonResidente & " verifiche per coppie con coniuge non residente  - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString(), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Raised from the worker thread; when off the UI thread the method re-enters itself through
    ''' Invoke, which waits for the UI update before the worker continues.
    ''' </summary>
    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        If InvokeRequired Then
            Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else
            ' Maximum is set before Value so the new position is never checked against an older,
            ' smaller maximum.
            pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi dell accoppiamento " + myElab.ProgressoCorrente.ToString + " di " + myElab.NumeroRecordElaborare.ToString + ", " + (myElab.NumeroCoppia + myElab.NumeroCoppiaDivorziata + myElab.NumeroCoppiaConiugeNonResidente).ToString + " verifiche  con " + myElab.NumeroErrori.ToString + " errori "
            ' The division yields a Double, e.g. ProgressoCorrente 250 of NumeroRecordElaborare
            ' 1000 gives 25, shown as "25.00%".
            Me.lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(myElab.ProgressoCorrente / myElab.NumeroRecordElaborare * 100, 2))
        End If
    End Sub

    Private Sub frmEnterpriseReport1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The connections must be ready before RiempiCombo, which fills the combo and the grid
        ' from database queries.
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
        Me.RiempiCombo()
    End Sub
    Sub RiempiCombo()
        Dim elencoFlussiICI As String
        Me.cmbFiltroTipoCoppie.SelectedIndex = 0
        ' Select list giving IDImport plus Descrizione: TipologiaEstrazione followed by " del
        ' <DataElaborazione>" when DataSelezione is null, otherwise " al <DataSelezione>", then "
        ' (<NumeroRecord> record)".
        elencoFlussiICI = "IDImport," + DB.Concat("TipologiaEstrazione", DB.IIf("DataSelezione IS NULL", DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), "' ('", DB.fCnStr("NumeroRecord"), "' record)'") + " AS Descrizione"
        ComboRiempi(Me.cmbPVFlussoCatastoFabbricati, Catasto.RicercaRiepilogoFlussi(elencoFlussiICI, "DataElaborazione", "fabb"), "Descrizione", "IDImport", False, True)
        GrigliaRiempi(grdFiltroCategorie, Catasto.OttieniFabbricatiCategorie("", True))
        ' Hidden but still read by OttieniCategorieFiltro to build the ID list.
        grdFiltroCategorie.Columns("ID").Visible = False
        grdFiltroCategorie.Columns("DescCategoria").Width = 145
        grdFiltroCategorie.Columns("DescCategoria").HeaderText = "Categoria"
        grdFiltroCategorie.Columns("DescCategoria").SortMode = DataGridViewColumnSortMode.NotSortable
        grdFiltroCategorie.Columns("DescCategoria").ReadOnly = True

        ' Every category starts checked, matching the initial True of selezionate.
        For Each v As DataGridViewRow In grdFiltroCategorie.Rows
            v.Cells(0).Value = True
        Next
    End Sub

    ''' <summary>
    ''' Closing is refused while the worker runs, so progress events never reach a closed form.
    ''' </summary>
    Private Sub frmEnterpriseReport1_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

    Private Sub btnSelezionaDeseleziona_Click(sender As Object, e As System.EventArgs) Handles btnSelezionaDeseleziona.Click
        SelezionaDeseleziona()
    End Sub

    ''' <summary>
    ''' Tracks the last toggle, not the grid's real state; after manual edits one press may leave
    ''' the checkboxes unchanged where they already matched.
    ''' </summary>
    Dim selezionate As Boolean = True
    Sub SelezionaDeseleziona()
        grdFiltroCategorie.ClearSelection()
        For Each row As DataGridViewRow In grdFiltroCategorie.Rows
            If selezionate Then
                row.Cells(0).Value = False
            Else
                row.Cells(0).Value = True
            End If
        Next
        selezionate = Not selezionate
        ' Makes a cell still in edit mode show the new value.
        grdFiltroCategorie.RefreshEdit()
    End Sub

    ''' <summary>
    ''' Returns "" for no filter, either when the checkbox is off or when every row is checked;
    ''' otherwise it returns quoted IDs joined by commas, e.g. checked IDs A1 and A2 give
    ''' "'A1','A2'".
    ''' </summary>
    Function OttieniCategorieFiltro() As String
        If Not chkFiltraCategorie.Checked Then
            Return ""
        Else
            Dim tutteSelezionate As Boolean = True
            Dim ris As String = ""
            For Each r As DataGridViewRow In grdFiltroCategorie.Rows
                If r.Cells(0).Value = False Then
                    tutteSelezionate = False
                Else
                    ris += "'" + r.Cells("ID").Value.ToString + "',"
                End If
            Next
            If tutteSelezionate Then
                Return ""
            ElseIf ris = "" Then
                ' With the filter on and nothing checked, a fixed quoted value is returned so the
                ' caller never gets an empty list that would read as no filter.
                Return "'ççççççç'"
            End If
            ' Drops the trailing comma left by the loop.
            Return ris.Substring(0, ris.Length - 1)
        End If
    End Function
End Class
