' Builds a snapshot of the request fields on the form and runs requirement checks, CS total
' updates and data-bank detail loading, the slow parts on background threads that touch controls
' only through EseguiThreadForm. The Verifica link only stores a snapshot in myRdiDaServire, and
' RequisitiProcesser polls that field in an endless loop and passes each snapshot to
' EseguiControlloRequisiti. CalcolaValoriISEE and DettaglioBancheDati each add snapshots to their
' own locked queue and start a worker thread when none is alive. The worker empties the queue and
' clears its thread field under the same lock before it exits. The CS text boxes feed a chain of
' ISR, ISP, ISE and ISEE calculations, and the automatic-outcome buttons check the filters before
' opening frmEnterpriseAgevolazioniCalcolaEsiti.
Imports GALLAREX.Enterprise.Agevolazioni

Partial Public Class frmEnterpriseAgevolazioni
    Inherits GALLAREX.GallarexForm

    ''' <summary>
    ''' Copies the raw text of the form's fields into a new RequisitoDatiInput on the calling
    ''' thread, without validating it, so worker threads use this copy instead of reading the text
    ''' boxes. Validation happens later in EseguiControlloRequisiti. A row must be selected in
    ''' grdAgevolazioni, or SelectedRows(0) throws.
    ''' </summary>
    Public Function OttieniRequisitoDatiInput() As RequisitoDatiInput
        Return New RequisitoDatiInput With {
            .AnnoISEE = txtAnnoISEE.Text,
            .AnnoRiferimento = txtAnnoRiferimento.Text,
            .CodiceFiscale = txtCodiceFiscale.Text,
            .DataISEE = txtDataISEE.Text,
            .IDRichiesta = grdAgevolazioni.SelectedRows(0).Cells("IDRichiestaAgevolazione").Value.ToString,
            .IDMotivazione = ComboOttieniValore(cmbMotivazione),
            .ValoreISEEDichiarazione = txtISEE.Text,
            .PatrimonioImmobiliare = txtPatrimImmob.Text,
            .Redditi = txtRedditi.Text,
            .NumeroComponentiNucleo = txtNumeroComponentiNucleo.Text,
            .AnnoCatasto = txtAnnoCatasto.Text,
            .RendimentoPatrimonioMobiliare = txtRendPatrMob.Text,
            .Detrazioni = txtDetrazioni.Text,
            .PatrimonioMobiliare = txtPatrMobil.Text,
            .DetrazioniPatrimonioMobiliare = txtDetrPatrMob.Text,
            .DetrazioniPatrimonioImmobiliare = txtDetrPatrImmob.Text,
            .NumeroDiversamenteAbili = txtNumeroDiversamenteAbili.Text,
            .ScalaEquivalenza = txtScalaEquivalenza.Text,
            .CSRendimentoPatrimonioMobiliare = txtCSRendPatrMob.Text,
            .CSDetrazioni = txtCSDetrazioni.Text,
            .CSPatrimonioMobiliare = txtCSPatrMobil.Text,
            .CSDetrazioniPatrimonioMobiliare = txtCSDetrPatrMob.Text,
            .CSDetrazioniPatrimonioImmobiliare = txtCSDetrPatrImmob.Text,
            .MutuoResiduo = txtMutuoResiduo.Text,
            .FlagMaggiorazioneEntrambiGenitori = chkMaggiorazioneEntrambiGenit.Checked,
            .flCalcolaISEE = chkCAFCalcolaISEE.Checked
        }

    End Function

    ''' <summary>
    ''' Does not run the check itself. It stores a snapshot for RequisitiProcesser, which picks it
    ''' up on its next poll, within about 700 ms.
    ''' </summary>
    Private Sub lnkVerifica_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkVerifica.LinkClicked
        If grdAgevolazioni.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una domanda", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' If the link is clicked twice before the next poll, the second snapshot replaces the
        ' first, so only the latest one is checked.
        myRdiDaServire = OttieniRequisitoDatiInput()
    End Sub

    ''' <summary>
    ''' Loops without end, so it has to run on a thread other than the UI thread. It stops only when
    ''' that thread is aborted or the process ends.
    ''' </summary>
    Public Sub RequisitiProcesser()

        Do

            ' The polling interval sets the delay between the click and the start of the check, at
            ' most about 0.7 seconds.
            Threading.Thread.Sleep(700)

            If myRdiDaServire IsNot Nothing Then

                ' The field is read and cleared before the check runs. A click during a long check
                ' therefore stores a new snapshot, which is handled on a later pass instead of
                ' being dropped.
                Dim rdi = myRdiDaServire
                myRdiDaServire = Nothing
                EseguiControlloRequisiti(rdi)

            End If

        Loop

    End Sub

    ''' <summary>
    ''' Runs on the polling thread. It validates the snapshot, loads parameters and derived data,
    ''' and calls Verifica on every requirement bound to repRequisiti. It then shows the results and
    ''' puts all failure messages into one text behind lnkREQErrori. All control access is
    ''' marshalled through EseguiThreadForm.
    ''' </summary>
    Public Sub EseguiControlloRequisiti(ByVal cdRdi As RequisitoDatiInput)

        ' Hides the error link from the previous run and shows the progress labels. Verifica is
        ' disabled so no new snapshot is stored while this one runs.
        EseguiThreadForm(Me, Sub()
                                 lnkREQErrori.Visible = False
                                 lblREQVerifica.Visible = True
                                 lnkVerifica.Enabled = False
                                 lblABDVerifica.Visible = True
                                 lnkVerifica.Enabled = False
                             End Sub)

        Try

            ' errori collects one entry per failing requirement and is rethrown as a single
            ' exception at the end.
            Dim rpc As New RequisitoParametriControllo, errori As String = ""
            ' Carica runs with the year and motivation before they are validated below, so any
            ' failure it raises is reported in place of the validation messages.
            rpc.Carica(cdRdi.AnnoRiferimento, cdRdi.IDMotivazione)


            ' Each validation failure is thrown and ends up in the general catch, which shows its
            ' message through lnkREQErrori.
            If Not isLong(cdRdi.AnnoRiferimento, False) Then Throw New Exception("Digitare un anno di riferimento")
            ' Both bounds are strict, so only 2001 to 2019 pass. For example, 2000 and 2020 are
            ' both rejected.
            If Not (cnInt(cdRdi.AnnoRiferimento) > 2000 And cnInt(cdRdi.AnnoRiferimento) < 2020) Then Throw New Exception("Anno di riferimento non valido")
            ' Only the trimmed length is checked here. Any 16-character text passes.
            If cdRdi.CodiceFiscale.Trim.Length <> 16 Then Throw New Exception("Digitare un codice fiscale valido")
            If cdRdi.IDMotivazione = "" Then Throw New Exception("Selezionare una motivazione")

            Dim rdc As New RequisitoDatiCalcolati

            Dim calcolaConConiugi As Boolean = False

            ' Only the exact text SI in the first row of tblRichiesteAgevolazioni turns on the
            ' spouse calculation. Any other value, including lower case, leaves it off. An empty
            ' table throws and is reported as an error.
            If tblRichiesteAgevolazioni.Rows(0)("Calcolo Con Coniugi").ToString = "SI" Then
                calcolaConConiugi = True
            End If

            ' Fills the derived data that each requirement's Verifica reads alongside the input
            ' and the parameters.
            rdc.Calcola(cdRdi, rpc, calcolaConConiugi)

            EseguiThreadForm(Me, Sub()
                                 End Sub)

            ' Every requirement is tried, even after a failure. A failing one adds its
            ' NomeRequisito and message to errori. For example, two failures give name, message,
            ' name, message on four lines.
            For Each r As IRequisito In repRequisiti.DataSource
                Try
                    r.Verifica(cdRdi, rpc, rdc)
                Catch ex As Exception
                    errori += r.NomeRequisito & vbNewLine & ex.Message & vbNewLine
                End Try
            Next

            ' Results are redrawn before the errors are rethrown, so passed and failed outcomes
            ' are visible even when some checks threw. The data source must be a List(Of
            ' IRequisito) for this cast.
            EseguiThreadForm(Me, Sub() MostraRequisiti(CType(Me.repRequisiti.DataSource, List(Of IRequisito))))

            ' A non-blank errori is rethrown here so it reaches the general catch and
            ' lnkREQErrori.
            If errori.Trim <> "" Then
                Throw New Exception(errori)
            End If

        Catch ex As Threading.ThreadAbortException
            ' On abort, the displayed data is cleared and the controls are reset here. The runtime
            ' rethrows ThreadAbortException at the end of this catch, so the reset block after the
            ' Try is not reached in that case.
            EseguiThreadForm(Me, Sub()
                                     SvuotaDatiRequisitiControllabili()
                                     SvuotaDatiAltreBancheDati()
                                     lblREQVerifica.Visible = False
                                     lblABDVerifica.Visible = False
                                     lnkVerifica.Enabled = True
                                 End Sub)
        Catch ex As Exception
            ' The message is kept in the link's Tag and is shown only when the user clicks
            ' lnkREQErrori.
            EseguiThreadForm(Me, Sub()
                                     lnkREQErrori.Tag = ex.Message
                                     lnkREQErrori.Visible = True
                                 End Sub)
        End Try

        ' Runs after a normal end or an ordinary error and restores the idle state of the labels
        ' and the Verifica link.
        EseguiThreadForm(Me, Sub()
                                 lblABDVerifica.Visible = False
                                 lblREQVerifica.Visible = False
                                 lnkVerifica.Enabled = True
                             End Sub)
    End Sub

    ''' <summary>
    ''' Duplicates the selected request. It switches CrudContainer1 to Nuovo mode, calls
    ''' AbilitaComandiOggetti and ScaricaDati while the selected request's data is still on screen,
    ''' and marks the result as customised.
    ''' </summary>
    Private Sub btnDuplica_Click(sender As System.Object, e As System.EventArgs) Handles btnDuplica.Click
        If grdAgevolazioni.SelectedRows.Count = 0 Then
            MessageBox.Show("Selezionare una domanda da duplicare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show("Avviare la duplicazione della domanda corrente", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            CrudContainer1.OperazioneRichiesta = OperazioneRichiestaForm.Nuovo
            AbilitaComandiOggetti()
            ScaricaDati()
            chkDomandaPersonalizzata.Checked = True
        End If
    End Sub

    Private Sub btnEsportazioni_Click(sender As System.Object, e As System.EventArgs) Handles btnEsportazioni.Click
        ' Opens the export menu at the button's bottom-right corner, converted to screen
        ' coordinates.
        ctxEsportazioni.Show(btnEsportazioni.PointToScreen(New Point(btnEsportazioni.Width, btnEsportazioni.Height)))
    End Sub

    Private Sub lnkREQErrori_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkREQErrori.LinkClicked
        ' Shows the error text that EseguiControlloRequisiti or the DettaglioBancheDati worker
        ' stored in the link's Tag.
        MessageBox.Show(CType(Me.lnkREQErrori.Tag, String), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Fires for the outcome label of each DataRepeater item when its text changes. The item index
    ''' from the parent DataRepeaterItem selects the matching IRequisito. The label turns green for
    ''' its OK text and red for its error text, and any other text keeps the current colour. The
    ''' Nothing check skips changes that happen while no data source is bound.
    ''' </summary>
    Private Sub lblRequisitoEsito_TextChanged(sender As System.Object, e As System.EventArgs) Handles lblRequisitoEsito.TextChanged
        If repRequisiti.DataSource Is Nothing Then Exit Sub
        Dim lblEsito As Label = sender
        Dim indiceRequisito As Integer = CType(sender.Parent, Microsoft.VisualBasic.PowerPacks.DataRepeaterItem).ItemIndex
        Dim classeRequisito As IRequisito = repRequisiti.DataSource(indiceRequisito)
        Select Case lblEsito.Text
            Case classeRequisito.EsitoStringaOk
                lblEsito.ForeColor = Color.DarkGreen
            Case classeRequisito.EsitoStringaErr
                lblEsito.ForeColor = Color.Red
        End Select
    End Sub

    Private Sub lnkISEEErrori_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkISEEErrori.LinkClicked
        ' Shows the message stored by the CalcolaValoriISEE worker for its most recent failed
        ' item.
        MessageBox.Show(CType(lnkISEEErrori.Tag, String), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Adds the snapshot to codaCalcoloISEE under its lock and starts a worker only when none is
    ''' running. The worker clears thCalcoloISEE under the same lock when it finds the queue empty.
    ''' A caller therefore either adds its item before that point, so the worker still takes it, or
    ''' finds Nothing and starts a new worker, so no queued item is left without a thread.
    ''' </summary>
    Public Sub CalcolaValoriISEE(myRdi As RequisitoDatiInput)
        SyncLock codaCalcoloISEE
        codaCalcoloISEE.Enqueue(myRdi)
        ' IsAlive also covers a thread that ended by abort without clearing the field.
        If thCalcoloISEE Is Nothing OrElse Not thCalcoloISEE.IsAlive Then
            thCalcoloISEE = New Threading.Thread(Sub()
                                                     EseguiThreadForm(Me, Sub()
                                                                              lnkISEEErrori.Visible = False
                                                                              lblISEEVerifica.Visible = True
                                                                              lnkCalcolaISEE.Enabled = False
                                                                          End Sub)
                                                     Try
                                                         Do
                                                             Dim rdi As RequisitoDatiInput = Nothing
                                                             SyncLock codaCalcoloISEE
                                                                 ' Clearing the field while the lock is held is what
                                                                 ' keeps the check in CalcolaValoriISEE reliable.
                                                                 If codaCalcoloISEE.Count = 0 Then
                                                                     thCalcoloISEE = Nothing
                                                                     Exit Do
                                                                 End If
                                                                 rdi = codaCalcoloISEE.Dequeue()
                                                             End SyncLock
                                                             ' Each item has its own Try. A failing item shows
                                                             ' its message and the loop goes on to the next one.
                                                             ' The When filter lets an abort pass to the outer
                                                             ' handler.
                                                             Try
                                                             Dim rpc As New RequisitoParametriControllo
                                                             ' Parameters are loaded for each item's own year and
                                                             ' motivation, so queued items with different years
                                                             ' are calculated independently.
                                                             rpc.Carica(rdi.AnnoRiferimento, rdi.IDMotivazione)
                                                             Dim rdc As New RequisitoDatiCalcolati
                                                             ' The spouse flag is read from chkCSConConiuge when
                                                             ' the item is processed, not when it was queued.
                                                             rdc.Calcola(rdi, rpc, chkCSConConiuge.Checked)
                                                             Dim coniugeAssociato As String = String.Empty
                                                             If chkCSConConiuge.Checked Then
                                                                 coniugeAssociato = "SI"
                                                             Else
                                                                 coniugeAssociato = "NO"
                                                             End If
                                                             ' Saves the spouse flag as the text SI or NO, and
                                                             ' the computed count of NucleiAnagrafici, on the
                                                             ' request row matching the snapshot's IDRichiesta.
                                                             ' No other derived value is written here.
                                                             DB.ExecQry(" UPDATE ENT_AgevolazioniRichieste SET  ConiugeAssociato = " & DB.fStr(coniugeAssociato) & " ,NucleiAnagrafici = " & DB.fNum(rdc.Dc.NumeroNucleiAnagrafici) & " WHERE IDRichiestaAgevolazione = " & DB.fNum(rdi.IDRichiesta))
                                                             EseguiThreadForm(Me, Sub()
                                                                                  End Sub)
                                                             Catch ex As Exception When Not TypeOf ex Is Threading.ThreadAbortException
                                                                 EseguiThreadForm(Me, Sub()
                                                                                          lnkISEEErrori.Tag = ex.Message
                                                                                          lnkISEEErrori.Visible = True
                                                                                      End Sub)
                                                             End Try
                                                         Loop
                                                     Catch ex As Threading.ThreadAbortException
                                                         ' Resets the labels on abort, because the runtime
                                                         ' rethrows the abort and skips the final reset
                                                         ' block.
                                                         EseguiThreadForm(Me, Sub()
                                                                                  lblISEEVerifica.Visible = False
                                                                                  lnkCalcolaISEE.Enabled = True
                                                                              End Sub)
                                                     Catch ex As Exception
                                                         EseguiThreadForm(Me, Sub()
                                                                              End Sub)
                                                     End Try
                                                     ' Runs once the queue is empty or after an
                                                     ' unexpected error, and restores the ISEE link and
                                                     ' label.
                                                     EseguiThreadForm(Me, Sub()
                                                                              lblISEEVerifica.Visible = False
                                                                              lnkCalcolaISEE.Enabled = True
                                                                          End Sub)
                                                 End Sub)
            ' Started while the lock is still held, so the new thread's first SyncLock waits until
            ' this method releases the queue.
            thCalcoloISEE.Start()
        End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' Uses the same queue-and-single-worker pattern as CalcolaValoriISEE, with its own queue and
    ''' thread field. For each item it creates a frmEnterpriseAgevolazioniRequisitiDettaglio and
    ''' calls CaricaDettagli on the worker thread. It shares lblREQVerifica and lnkREQErrori with
    ''' EseguiControlloRequisiti.
    ''' </summary>
    Public Sub DettaglioBancheDati(myRdi As RequisitoDatiInput)
        SyncLock codaDettaglioBancheDati
        codaDettaglioBancheDati.Enqueue(myRdi)
        If thDettaglioBancheDati Is Nothing OrElse Not thDettaglioBancheDati.IsAlive Then
            thDettaglioBancheDati = New Threading.Thread(Sub()
                                                             EseguiThreadForm(Me, Sub()
                                                                                      lblREQVerifica.Visible = True
                                                                                      lnkREQErrori.Visible = False
                                                                                      lnkDettaglio.Enabled = False
                                                                                  End Sub)
                                                             Try
                                                                 Do
                                                                     Dim rdi As RequisitoDatiInput = Nothing
                                                                     SyncLock codaDettaglioBancheDati
                                                                         If codaDettaglioBancheDati.Count = 0 Then
                                                                             thDettaglioBancheDati = Nothing
                                                                             Exit Do
                                                                         End If
                                                                         rdi = codaDettaglioBancheDati.Dequeue()
                                                                     End SyncLock
                                                                     Try
                                                                     Dim frm As New frmEnterpriseAgevolazioniRequisitiDettaglio
                                                                     frm.CaricaDettagli(rdi)
                                                                     EseguiThreadForm(Me, Sub()
                                                                                          End Sub)
                                                                     Catch ex As Exception When Not TypeOf ex Is Threading.ThreadAbortException
                                                                         ' The message goes into the same lnkREQErrori Tag
                                                                         ' that the requirement check uses, so the most
                                                                         ' recent error from either one is what the link
                                                                         ' shows.
                                                                         EseguiThreadForm(Me, Sub()
                                                                                                  lnkREQErrori.Tag = ex.Message
                                                                                                  lnkREQErrori.Visible = True
                                                                                              End Sub)
                                                                     End Try
                                                                 Loop
                                                             Catch ex As Threading.ThreadAbortException
                                                                 EseguiThreadForm(Me, Sub()
                                                                                          lblREQVerifica.Visible = False
                                                                                          lnkDettaglio.Enabled = True
                                                                                      End Sub)
                                                             Catch ex As Exception
                                                                 EseguiThreadForm(Me, Sub()
                                                                                      End Sub)
                                                             End Try
                                                             EseguiThreadForm(Me, Sub()
                                                                                      lblREQVerifica.Visible = False
                                                                                      lnkDettaglio.Enabled = True
                                                                                  End Sub)
                                                         End Sub)
            thDettaglioBancheDati.Start()
        End If
        End SyncLock
    End Sub

    Private Sub lnkCalcolaISEE_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCalcolaISEE.LinkClicked
        ' OttieniRequisitoDatiInput reads txtCSPatrMobil for CSPatrimonioMobiliare, so this copy
        ' goes into the snapshot. Setting Text in code does not raise Leave, so the CS totals are
        ' not recomputed here.
        txtCSPatrMobil.Text = txtPatrMobil.Text
        CalcolaValoriISEE(OttieniRequisitoDatiInput())
    End Sub

    ''' <summary>
    ''' Shared Leave handler for the eight CS amount boxes. A blank box becomes 0 and numeric text
    ''' is reformatted, and both then recompute the CS totals. Non-numeric text is left as typed
    ''' with no recalculation. Any exception from formatting or calculation is caught and the box is
    ''' left as it is.
    ''' </summary>
    Private Sub txtCSImporto_Leave(sender As Object, e As System.EventArgs) Handles txtCSDetrPatrImmob.Leave, txtCSPatrimImmob.Leave, txtCSDetrPatrMob.Leave, txtCSPatrMobil.Leave, txtCSDetrazioni.Leave, txtCSRendPatrMob.Leave, txtCSScalaEquivalenza.Leave, txtCSRedditi.Leave
        Try
            Dim tb As TextBox = sender
            If tb.Text.Trim = "" Then
                tb.Text = "0"
                CalcolaCsISEE()
            ElseIf isDouble(tb.Text) Then
                tb.Text = FormattaImporti(CType(sender, TextBox).Text)
                CalcolaCsISEE()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns False and leaves txtCSISR unchanged if any of the three boxes holds non-blank,
    ''' non-numeric text. Blank boxes count as zero.
    ''' </summary>
    Public Function CalcolaCsISR() As Boolean

        If isDouble(txtCSRedditi.Text) = False And txtCSRedditi.Text.Trim <> "" Then Return False
        If isDouble(txtCSRendPatrMob.Text) = False And txtCSRendPatrMob.Text.Trim <> "" Then Return False
        If isDouble(txtCSDetrazioni.Text) = False And txtCSDetrazioni.Text.Trim <> "" Then Return False

        Dim reddito As Double = 0, rendPatrMob As Double = 0, detraz As Double = 0, csIsr As Double = 0
        reddito = If(isDouble(txtCSRedditi.Text), cnDouble(txtCSRedditi.Text), 0)
        rendPatrMob = If(isDouble(txtCSRendPatrMob.Text), cnDouble(txtCSRendPatrMob.Text), 0)
        detraz = If(isDouble(txtCSDetrazioni.Text), cnDouble(txtCSDetrazioni.Text), 0)

        ' Example: income 20000 plus yield 500 minus deductions 3000 gives 17500. With income 1000
        ' and deductions 3000 the result would be -2000, which the next line raises to 0.
        csIsr = reddito + rendPatrMob - detraz
        If csIsr < 0 Then csIsr = 0
        txtCSISR.Text = FormattaImportiVisualizza(csIsr)
        Return True

    End Function

    ''' <summary>
    ''' Returns False and leaves txtCSISP unchanged when any of the four boxes holds non-blank,
    ''' non-numeric text. Blank boxes count as zero.
    ''' </summary>
    Public Function CalcolaCsISP() As Boolean

        If isDouble(txtCSPatrMobil.Text) = False And txtCSPatrMobil.Text.Trim <> "" Then Return False
        If isDouble(txtCSDetrPatrMob.Text) = False And txtCSDetrPatrMob.Text.Trim <> "" Then Return False
        If isDouble(txtCSPatrimImmob.Text) = False And txtCSPatrimImmob.Text.Trim <> "" Then Return False
        If isDouble(txtCSDetrPatrImmob.Text) = False And txtCSDetrPatrImmob.Text.Trim <> "" Then Return False


        Dim patMob As Double = 0, detrPatMob As Double = 0, patImmob As Double = 0, detrPatImm As Double = 0, csIsp As Double = 0
        patMob = If(isDouble(txtCSPatrMobil.Text), cnDouble(txtCSPatrMobil.Text), 0)
        detrPatMob = If(isDouble(txtCSDetrPatrMob.Text), cnDouble(txtCSDetrPatrMob.Text), 0)
        patImmob = If(isDouble(txtCSPatrimImmob.Text), cnDouble(txtCSPatrimImmob.Text), 0)
        detrPatImm = If(isDouble(txtCSDetrPatrImmob.Text), cnDouble(txtCSDetrPatrImmob.Text), 0)

        ' Unlike ISR, this total is not floored and can be negative. Example: 10000 minus 2000
        ' plus 50000 minus 5000 gives 53000.
        csIsp = patMob - detrPatMob + patImmob - detrPatImm
        txtCSISP.Text = FormattaImportiVisualizza(csIsp)
        Return True

    End Function

    ''' <summary>
    ''' Reads ISR and ISP back from their formatted text boxes, so it depends on
    ''' FormattaImportiVisualizza output parsing back with cnDouble. It always returns True.
    ''' </summary>
    Public Function CalcolaCsISE() As Boolean
        Dim csIse As Double = 0
        Dim csIsr As Double = cnDouble(txtCSISR.Text)
        Dim csIsp As Double = cnDouble(txtCSISP.Text)
        ' Adds 20 percent of ISP to ISR. Example: 17500 plus 53000 divided by 100 times 20 gives
        ' 17500 plus 10600, which is 28100.
        csIse = csIsr + (csIsp / 100 * 20)
        txtCSISE.Text = FormattaImportiVisualizza(csIse)
        Return True
    End Function

    Public Sub CalcolaCsISEE()

        ' Or, not OrElse, so both ISR and ISP are always recomputed. The calculation stops
        ' when either fails, so CalcolaCsISE never uses an old value.
        If CalcolaCsISR() = False Or CalcolaCsISP() = False Then Exit Sub
        If CalcolaCsISE() = False Then Exit Sub

        ' A blank or non-numeric equivalence scale stops here, and txtCSISEE keeps its previous
        ' value.
        If isDouble(txtCSScalaEquivalenza.Text) = False Then Exit Sub
        Dim scalaEq, csIse, csIsee As Double
        scalaEq = cnDouble(txtCSScalaEquivalenza.Text)
        csIse = cnDouble(txtCSISE.Text)
        ' A zero scale also stops here, so no division by zero happens. Example: 28100 divided by
        ' 2.04 gives about 13774.51.
        If scalaEq = 0 Then Exit Sub
        csIsee = csIse / scalaEq
        txtCSISEE.Text = FormattaImportiVisualizza(csIsee)
    End Sub

    ''' <summary>
    ''' Returns False at the first failing filter, shows its message and moves focus to that
    ''' control. The year must be exactly four characters and pass isLong, and a motivation must be
    ''' selected.
    ''' </summary>
    Public Function VerificaFiltriObbligatoriCalcoloAutomatico() As Boolean
        If txtFiltroAnnoRiferimento.Text.Trim = "" Then
            MessageBox.Show("Per calcolare gli esiti automatici delle domande è necessario impostare il filtro anno di riferimento", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroAnnoRiferimento.Focus()
            Return False
        ElseIf (txtFiltroAnnoRiferimento.Text.Trim.Length <> 4) Or Not isLong(txtFiltroAnnoRiferimento.Text.Trim, False) Then
            MessageBox.Show("Filtro anno di riferimento non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroAnnoRiferimento.Focus()
            Return False
        ElseIf ComboOttieniValore(cmbFiltroMotivazione) = "" Then
            MessageBox.Show("Per calcolare l'esito automatico delle domande è necessario impostare il filtro per motivazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbFiltroMotivazione.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' The first confirmation cancels on No. The second only chooses whether requests already
    ''' processed are recalculated. The dialog is modal, so this handler returns after it closes.
    ''' </summary>
    Private Sub btnCalcolaEsitiAutomatici_Click(sender As System.Object, e As System.EventArgs) Handles btnCalcolaEsitiAutomatici.Click

        If Not VerificaFiltriObbligatoriCalcoloAutomatico() Then Exit Sub

        If MessageBox.Show("Gli esiti verranno calcolati in base ai filtri Anno e Motivazione impostati." &
                        vbNewLine & "Calcolare in automatico gli esiti delle domande del '" & txtFiltroAnnoRiferimento.Text & "' con motivazione '" & cmbFiltroMotivazione.Text & "'?",
                        "Attenzione",
                        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        Dim ricalcola As Boolean = False
        If MessageBox.Show("Si desidera ricalcolare gli esiti anche per le domande già elaborate?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ricalcola = True
        End If

        ' The spouse flag is the only difference from btnCalcolaEsitiAutomaticiConiugi_Click. It
        ' is stored on this form before being passed to the dialog.
        Me.CalcoloEsitiConConiugi = False
        Dim frm As New frmEnterpriseAgevolazioniCalcolaEsiti
        frm.RicalcolaTuttiEsiti = ricalcola
        frm.FiltroAnnoRiferimento = txtFiltroAnnoRiferimento.Text
        frm.FiltroMotivazione = ComboOttieniValore(cmbFiltroMotivazione)
        frm.DescrizioneMotivazioneFiltrata = cmbFiltroMotivazione.Text
        frm.CalcoloConConiugi = Me.CalcoloEsitiConConiugi
        frm.ShowDialog()

    End Sub

    Private Sub btnCalcolaEsitiAutomaticiConiugi_Click(sender As System.Object, e As System.EventArgs) Handles btnCalcolaEsitiAutomaticiConiugi.Click

        If Not VerificaFiltriObbligatoriCalcoloAutomatico() Then Exit Sub

        If MessageBox.Show("Gli esiti verranno calcolati in base ai filtri Anno e Motivazione impostati." &
                       vbNewLine & "Calcolare in automatico gli esiti delle domande del '" & txtFiltroAnnoRiferimento.Text & "' con motivazione '" & cmbFiltroMotivazione.Text & "'?",
                       "Attenzione",
                       MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

        Dim ricalcola As Boolean = False
        If MessageBox.Show("Si desidera ricalcolare gli esiti anche per le domande già elaborate?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ricalcola = True
        End If

        ' Same flow as btnCalcolaEsitiAutomatici_Click, with the spouse calculation turned on.
        Me.CalcoloEsitiConConiugi = True
        Dim frm As New frmEnterpriseAgevolazioniCalcolaEsiti
        frm.RicalcolaTuttiEsiti = ricalcola
        frm.FiltroAnnoRiferimento = txtFiltroAnnoRiferimento.Text
        frm.FiltroMotivazione = ComboOttieniValore(cmbFiltroMotivazione)
        frm.DescrizioneMotivazioneFiltrata = cmbFiltroMotivazione.Text
        frm.CalcoloConConiugi = Me.CalcoloEsitiConConiugi
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Same checks as VerificaFiltriObbligatoriCalcoloAutomatico, in the same order, but with
    ''' export messages. It returns False at the first missing or invalid filter and moves focus to
    ''' that control.
    ''' </summary>
    Public Function VerificaFiltriObbligatoriEsportazione() As Boolean
        If txtFiltroAnnoRiferimento.Text.Trim = "" Then
            MessageBox.Show("Per esportare è necessario impostare il filtro anno di riferimento", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroAnnoRiferimento.Focus()
            Return False
        ElseIf (txtFiltroAnnoRiferimento.Text.Trim.Length <> 4) Or Not isLong(txtFiltroAnnoRiferimento.Text.Trim, False) Then
            MessageBox.Show("Anno di riferimento non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtFiltroAnnoRiferimento.Focus()
            Return False
        ElseIf ComboOttieniValore(cmbFiltroMotivazione) = "" Then
            MessageBox.Show("Per esportare è necessario impostare il filtro per motivazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            cmbFiltroMotivazione.Focus()
            Return False
        End If
        Return True
    End Function

End Class
