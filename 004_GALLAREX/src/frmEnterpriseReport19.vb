''' <summary>
''' Lets the user tick one or more imported land-data flows in a grid, pick an output file and a
''' verification year, then runs the verification of myElab on a BackgroundWorker. The start button
''' validates the inputs, locks the controls and passes the selected flow IDs, file name and year to
''' DoWork. Progress events from myElab are marshalled to the UI thread to drive the bar and labels.
''' On completion the controls are unlocked and a message reports success, cancellation or the error
''' text. The form cannot be closed while the worker is busy.
''' </summary>
Public Class frmEnterpriseReport19

  ''' <summary>
  ''' Declared WithEvents so its progress event reaches the handler below. The same instance is
  ''' reused across runs, so the counters read at completion are those of the most recent run.
  ''' </summary>
  Private WithEvents myElab As New Report19CatastoGestionaleICIDovutoTerreni

  Private Sub frmEnterpriseReport1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
    ' Both connections are opened before RiempiCombo, which queries the flow summary.
    InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)
    InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Enterprise, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
    RiempiCombo()
  End Sub
  Public Sub RiempiCombo()
    ' The Descrizione column is an SQL expression. It joins TipologiaEstrazione with " del " and
    ' the elaboration date when DataSelezione is null, otherwise with " al " and the selection
    ' date, then appends the record count, e.g. "... (120 record)".
    GrigliaRiempi(grdFiltroFlussoTerreni, Catasto.RicercaRiepilogoFlussi("IDImport," & DB.Concat("TipologiaEstrazione", DB.IIf("DataSelezione IS NULL", DB.Concat("' del '", DB.fCnStr(DB.fDateR("DataElaborazione"))), DB.Concat("' al '", DB.fCnStr(DB.fDateR("DataSelezione")))), "' ('", DB.fCnStr("NumeroRecord"), "' record)'") & " AS Descrizione", "DataElaborazione", "terr"))
    grdFiltroFlussoTerreni.Columns("IDImport").Visible = False
    grdFiltroFlussoTerreni.Columns("Descrizione").Width = 145
    grdFiltroFlussoTerreni.Columns("Descrizione").HeaderText = "Descrizione"
    grdFiltroFlussoTerreni.Columns("Descrizione").SortMode = DataGridViewColumnSortMode.NotSortable
    grdFiltroFlussoTerreni.Columns("Descrizione").ReadOnly = True

    ' The first column holds the selection flag, so every flow starts unticked.
    For Each r As DataGridViewRow In grdFiltroFlussoTerreni.Rows
      r.Cells(0).Value = False
    Next
  End Sub
  Public Function OttieniFlussoTerreniFiltro() As String
    Dim myFiltro As String = ""

    For Each r As DataGridViewRow In grdFiltroFlussoTerreni.Rows
      If r.Cells(0).Value = True Then
        ' Builds a comma-separated list of the ticked IDImport values; ticking IDs 3 and 7 gives
        ' "3,7".
        myFiltro &= IIf(myFiltro.Trim <> "", ",", "") & r.Cells("IDImport").Value.ToString
      End If
    Next
    ' With nothing ticked the list becomes "-1", so the string passed on is never empty.
    If myFiltro = "" Then myFiltro = "-1"
    Return myFiltro
  End Function
  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
    If dlgSalvaFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
      txtNomeFile.Text = dlgSalvaFile.FileName
    End If
  End Sub

  Private Sub btnAnnullaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
    If MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
      myElab.Annulla()
      lblMessaggio.Text = "Annullamento in corso"
    End If
  End Sub

  Public Function ControllaParametri() As Boolean
    If txtNomeFile.Text.Trim = "" Then
      MessageBox.Show("Selezionare il percorso ed il nome del file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
      btnSalvaNome.Focus()
      Return False
    End If
    Return True
  End Function

  Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click
    If ControllaParametri() Then
      btnAnnullaElaborazione.Visible = True
      btnAvviaElaborazione.Visible = False
      btnSalvaNome.Enabled = False

      grdFiltroFlussoTerreni.Enabled = False
      txtAnnoVerifica.Enabled = False

      ' The order of the array must match the e.Argument indexes read in DoWork: filter, file
      ' name, year. The filter is read here on the UI thread before the worker starts.
      bckElaborazione.RunWorkerAsync(New Object() {OttieniFlussoTerreniFiltro(), txtNomeFile.Text, txtAnnoVerifica.Text})


    End If
  End Sub

  Private Sub bckElaborazione_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
    Try
      ' Any exception is caught so that Result always holds a two-element array of a success flag
      ' and a message.
      myElab.AvviaVerifica(e.Argument(0), e.Argument(1), e.Argument(2))
      e.Result = New Object() {True, ""}
    Catch ex As Exception
      e.Result = New Object() {False, ex.Message}
    End Try

  End Sub

  Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted
    btnAnnullaElaborazione.Visible = False
    btnAvviaElaborazione.Visible = True
    btnSalvaNome.Enabled = True
    grdFiltroFlussoTerreni.Enabled = True
    txtAnnoVerifica.Enabled = True

    ' Clearing the file name means the next run fails ControllaParametri until a file is chosen
    ' again.
    txtNomeFile.Clear()

    lblPercentuale.Text = ""
    pbxStatoElaborazione.Value = 0
    lblMessaggio.Text = ""

    ' A cancelled run still returns True, so cancellation is told apart only through
    ' ElaborazioneAnnullata.
    If e.Result(0) Then
      If myElab.ElaborazioneAnnullata Then
        MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Else
        MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & _
                        " - Verificate " & myElab.NumeroRecordElaborare & " righe in gestionale tarsu" & _
                        " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If

    Else
      MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End If
  End Sub

  Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
    ' The event is raised on the worker thread, so the handler re-invokes itself on the UI thread
    ' before touching controls.
    If Me.InvokeRequired Then
      Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
    Else
      Me.pbxStatoElaborazione.Maximum = Me.myElab.NumeroRecordElaborare
      pbxStatoElaborazione.Value = Me.myElab.ProgressoCorrente
      lblMessaggio.Text = "Analisi in corso della riga " & Me.myElab.ProgressoCorrente.ToString & " di " & Me.myElab.NumeroRecordElaborare.ToString & " con " & Me.myElab.NumeroErrori.ToString & " errori"
      ' Progress is current over total times 100; row 25 of 200 shows "12.50%".
      lblPercentuale.Text = String.Format("{0:F2}%", Math.Round(myElab.ProgressoCorrente / myElab.NumeroRecordElaborare * 100, 2))
    End If
  End Sub

  Private Sub frmEnterpriseReport1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Closing is cancelled while the worker runs, so the form and myElab are not disposed mid-run.
    If bckElaborazione.IsBusy Then
      MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
      e.Cancel = True
    End If
  End Sub

End Class
