' Exports the requests in DatiExport to a semicolon-separated file, comparing the ISEE values
' computed from each request's declaration with those RequisitoDatiCalcolati derives. The start
' button checks the file name and runs EsportaDati on a BackgroundWorker. EsportaDati reads the
' cancel flag before each row and reports progress through AggiornaTestoProgress, which moves back
' to the UI thread when needed. RunWorkerCompleted restores the controls and reports an error or a
' cancellation; the form cannot close while the worker runs.
Imports GALLAREX.Enterprise.Agevolazioni

''' <summary>
''' CSV export of the benefit requests found with their ISEE: the declared values, the ISEE of the
''' declaration (or the CAF value when the CAF computes it) and the ISR/ISP/ISE/ISEE the system
''' computes from the other databases (RequisitoDatiCalcolati). Same steps as
''' frmEnterpriseAgevolazioniEsportCSV: file name, export on a worker with progress and cancel, log
''' of the rows in error.
''' </summary>
Public Class frmEnterpriseAgevolazioniEsportCSVISEE
    Public Property AnnoRiferimento As String
    Public Property IDMotivazione As String
    ''' <summary>
    ''' Shared between threads: the cancel button sets it on the UI thread and the worker reads it
    ''' before each row; it is reset before each run and after a cancellation is reported.
    ''' </summary>
    Private annullaExport As Boolean = False
    Public Property DatiExport As DataTable
    Public Property NumeroRigPartenza As String

    Private Sub btnSalvaNome_Click(sender As Object, e As EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub frmEsportCSV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnAnnullaExport_Click(sender As Object, e As EventArgs) Handles btnAnnullaExport.Click
        annullaExport = True
        ' The flag is set first, so AggiornaTestoProgress skips the percentage; with a total of 0
        ' it would otherwise divide by zero.
        AggiornaTestoProgress(0, 0, "Annullamento in corso...")
    End Sub

    Private Sub frmEsportCSV_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If bckExport.IsBusy Then
            e.Cancel = True
            MessageBox.Show("Impossibile chiudere, terminare l'attività di export", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnAvviaExport_Click(sender As Object, e As EventArgs) Handles btnAvviaExport.Click
        If ControllaScelta() = True Then
            btnAnnullaExport.Visible = True
            btnAvviaExport.Visible = False
            pnlStep1.Enabled = False
            annullaExport = False
            ' Anything EsportaDati throws outside its per-row Try, such as failing to create
            ' either file, ends the worker and arrives as e.Error in RunWorkerCompleted.
            bckExport.RunWorkerAsync()
        End If
    End Sub

    Private Sub bckExport_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckExport.DoWork
        EsportaDati()
    End Sub

    Private Sub bckExport_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckExport.RunWorkerCompleted
        btnAnnullaExport.Visible = False
        btnAvviaExport.Visible = True
        pnlStep1.Enabled = True
        ' Clearing the file name means the next export fails ControllaScelta until a file is
        ' chosen again.
        txtNomeFile.Clear()
        lblStatoExport.Text = ""
        lblPercentuale.Text = ""
        pbxStatoExport.Value = 0
        ' An error is reported in preference to a cancellation, so a run that fails after
        ' cancelling shows only the error.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf annullaExport = True Then
            MessageBox.Show("Esportazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            annullaExport = False
        End If
    End Sub

    Public Function ControllaScelta() As Boolean
        If txtNomeFile.Text = "" Then
            MessageBox.Show("Selezionare il percorso ed un nome per il file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            btnSalvaNome.Focus()
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Writes the header and one line per request from NumeroRigPartenza (1-based; blank or not
    ''' a number = from the first); a row in error goes to LOG\&lt;file name&gt;.log and the export goes on.
    ''' </summary>
    Public Sub EsportaDati()
        Dim messaggio As String
        Dim errori As Integer = 0
        Dim riga As String
        ' The error log goes to a LOG folder relative to the working directory, named after the
        ' export file: C:\out\isee.csv logs to LOG\isee.log.
        Dim streamFile As IO.StreamWriter = Fn.CreateStreamWriter(txtNomeFile.Text)
        Dim streamErrori As IO.StreamWriter = Fn.CreateStreamWriter("LOG\" & IO.Path.GetFileNameWithoutExtension(txtNomeFile.Text) & ".log")
        Dim rich As New GALLAREX.Enterprise.Agevolazioni.Richieste
        Dim i As Integer

        ' The header has 35 columns, each followed by ";", matching the 25 row columns plus the 10
        ' computed values written below; a new column must be added to the header and to one of
        ' the two lists in the same position.
        streamFile.WriteLine("ANNO;ANNO DOMANDA;NUM.DOMANDA;DATA DOMANDA;STATO;EROGATO;MOTIVAZIONE;COD.FISCALE;COGNOME;NOME;INDIRIZZO;ANNO ISEE;COMPONENTI NUCLEO;DIVERSAMENTE ABILI;DATA ISEE;" &
                             "REDDITI;REND.PART.MOB.;DETRAZIONI;PATR.MOB;DETR.PATR.MOB;PATR.IMMOB;DETR.PATR.IMMOB;SC.EQ;MUTUO RESIDUO;MAGG.ENTRAMBI GENITORI;ISR;ISP;ISE;ISEE;" &
                             "ISR CALCOLATO;ISP CALCOLATO;ISE CALCOLATO;ISEE CALCOLATO;ESITO STATO;ESITO NOTE;")

        ' Example: "5" gives i = 4, so the export starts at the fifth row; "0" or a negative value
        ' fails the check and keeps 0; a start past the last row writes only the header.
        i = 0
        If NumeroRigPartenza IsNot Nothing AndAlso NumeroRigPartenza.Trim <> "" Then
            If Fn.isLong(NumeroRigPartenza, False) Then
                If Fn.cnInt(NumeroRigPartenza) - 1 >= 0 Then
                    i = Fn.cnInt(NumeroRigPartenza) - 1
                End If
            End If
        End If
        For i2 As Integer = i To DatiExport.Rows.Count - 1
            Dim r As DataRow = DatiExport.Rows(i2)
            Try
                ' On cancel, both files are closed with the rows written so far and the completion
                ' message is not shown.
                If annullaExport Then
                    streamFile.Close()
                    streamErrori.Close()
                    Exit Sub
                End If
                messaggio = "Esportazione domanda " + (i2 + 1).ToString + " di " & DatiExport.Rows.Count & " con " & errori & " errori : " + r.Item("Cognome").ToString + " " + r.Item("Nome").ToString
                ' The progress counts rows 1-based against the whole table, including any skipped
                ' by the starting row.
                Me.AggiornaTestoProgress(i2 + 1, DatiExport.Rows.Count, messaggio)

                Dim isee As String = ""
                Dim isp As String = ""
                Dim ise As String = ""
                Dim enteIsee As String = ""
                ' The four strings are passed in empty; the values left in isee, isp, ise and
                ' enteIsee fill the ISR, ISP, ISE and ISEE columns in that order.
                rich.CalcolaDichiarazioneISEE(r.Item("Redditi").ToString, r.Item("RendimentoPatrimonioMobiliare").ToString, r.Item("Detrazioni").ToString, r.Item("PatrimonioMobiliare").ToString, r.Item("DetrazionePatrimonioMobiliare").ToString, r.Item("PatrimonioImmobiliare").ToString, r.Item("DetrazionePatrimonioImmobiliare").ToString, r.Item("ScalaEquiv").ToString, isee, isp, ise, enteIsee)
                ' Unless the CAF computes it (flCalcolaISEECaf = "S"), the ISEE is the declared value.
                If r.Item("flCalcolaISEECaf").ToString <> "S" Then
                    enteIsee = r.Item("ValoreISEEDichiarazione").ToString
                End If

                ' The values the system computes from the other databases for the same request.
                Dim reqDatiInput As RequisitoDatiInput = rich.OttieniRequisitiDatiInput(r)
                Dim reqParCon As New RequisitoParametriControllo
                ' The control parameters are loaded again for every row, using that row's own year
                ' and motivation.
                reqParCon.Carica(r.Item("AnnoRiferimento").ToString, r.Item("fIDAgevolazioneMotivazione").ToString)
                Dim reqDatiCalc As New RequisitoDatiCalcolati
                reqDatiCalc.Calcola(reqDatiInput, reqParCon, False)

                riga = ""
                For Each colonna As String In {"AnnoRiferimento", "AnnoDomanda", "NumeroDomanda", "FDataDomanda", "Stato", "Erogato", "DescrizioneAgevolazioneMotivazione", "CodiceFiscale", "Cognome", "Nome", "Indirizzo",
                                               "AnnoISEE", "NumeroComponentiNucleo", "NumeroDiversamenteAbili", "DataISEE", "Redditi", "RendimentoPatrimonioMobiliare", "Detrazioni", "PatrimonioMobiliare",
                                               "DetrazionePatrimonioMobiliare", "PatrimonioImmobiliare", "DetrazionePatrimonioImmobiliare", "ScalaEquiv", "MutuoResiduo", "MaggiorazioneEntrambiGenitori"}
                    riga &= Fn.FormattaValoreCsv(r.Item(colonna).ToString()) & ";"
                Next
                For Each valore As String In {isee, isp, ise, enteIsee, reqDatiCalc.Dc.CsISR, reqDatiCalc.Dc.CsISP, reqDatiCalc.Dc.CsISE, reqDatiCalc.Dc.CsISEE, r.Item("DescrizioneAgevolazioneEsito").ToString(), r.Item("NotaEsito").ToString()}
                    riga &= Fn.FormattaValoreCsv(valore) & ";"
                Next
                streamFile.WriteLine(riga)

            Catch ex As Exception
                errori = errori + 1
                streamErrori.WriteLine(errori & " | " & r.Item("Cognome").ToString + " " + r.Item("Nome").ToString & " | " & ex.Message)
                messaggio = "Esportazione domanda " + (i2 + 1).ToString + " di " & DatiExport.Rows.Count & " con " & errori & " errori : " + r.Item("Cognome").ToString + " " + r.Item("Nome").ToString
                Me.AggiornaTestoProgress(i2 + 1, DatiExport.Rows.Count, messaggio)
            End Try
        Next

        ' Reached only when the loop finishes without cancelling; the message box is shown from
        ' the worker before RunWorkerCompleted restores the form.
        streamErrori.Close()
        streamFile.Close()
        MessageBox.Show("Esportazione domande completato", "Processo terminato", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Lets AggiornaTestoProgress call itself through Invoke with the same three arguments.
    ''' </summary>
    Public Delegate Sub AggiornaTestoProgressDelegato(ByVal valCorrente As Integer, ByVal totale As Integer, ByVal DescrizioneExpor As String)

    ''' <summary>
    ''' Called from the worker and the UI thread; off the UI thread it re-enters through Invoke.
    ''' </summary>
    Public Sub AggiornaTestoProgress(ByVal valCorrente As Integer, ByVal totale As Integer, ByVal DescrizioneExpor As String)
        If Me.InvokeRequired Then
            Me.Invoke(New AggiornaTestoProgressDelegato(AddressOf AggiornaTestoProgress), New Object() {valCorrente, totale, DescrizioneExpor})
        Else
            lblStatoExport.Text = DescrizioneExpor
            ' Maximum is set before Value so the value never exceeds the bar's range; e.g. 3 of 8
            ' shows 37.50%.
            pbxStatoExport.Maximum = totale
            pbxStatoExport.Value = valCorrente
            If Not annullaExport Then
                lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((valCorrente / totale) * 100, 2))
            End If
        End If
    End Sub

End Class
