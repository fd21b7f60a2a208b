' Exports the rows of DatiExport to a semicolon-separated CSV file, with a column for each
' requisite of the chosen motivation and year, without blocking the window. The user picks a path
' and starts the export, which disables the options panel and runs EsportaDati on bckExport. Each
' row is checked against every requisite. A row that throws goes to a log file instead of the CSV.
' Progress text is sent back to the UI thread through AggiornaTestoProgress. The annullaExport
' flag is shared: the UI thread sets it, the worker polls it, and the completion handler reads and
' resets it.
Imports System.IO
Imports System.ComponentModel
Imports GALLAREX.Enterprise.Agevolazioni


Public Class frmEnterpriseAgevolazioniEsportCSV
    Public Property AnnoRiferimento As String
    Public Property IDMotivazione As String
    ''' <summary>
    ''' Written on the UI thread by the cancel button and read on the worker thread before each row,
    ''' so a cancel takes effect only when the next row starts.
    ''' </summary>
    Private annullaExport As Boolean = False
    Public Property DatiExport As DataTable
    ''' <summary>
    ''' One-based number of the first row to export. If it is blank, is rejected by Fn.isLong, or
    ''' gives a value below 1, the export starts from the first row.
    ''' </summary>
    Public Property NumeroRigPartenza As String

    Private Sub btnSalvaNome_Click(sender As Object, e As EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub frmEsportCSV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opens the database connection as soon as the form loads, so it is ready before any
        ' export starts.
        Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
    End Sub

    Private Sub btnChiudi_Click(sender As Object, e As EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub btnAnnullaExport_Click(sender As Object, e As EventArgs) Handles btnAnnullaExport.Click
        annullaExport = True
        ' Passes 0/0 safely because annullaExport is already true, so AggiornaTestoProgress skips
        ' the percentage division.
        AggiornaTestoProgress(0, 0, "Annullamento in corso...")
    End Sub

    Private Sub frmEsportCSV_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Blocks closing while the worker runs, so the streams are never left open and the
        ' controls are never disposed under the worker.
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
            ' Clears any cancel left over from an earlier run; otherwise the new export would stop
            ' on its first row.
            annullaExport = False
            bckExport.RunWorkerAsync()
        End If

    End Sub

    Private Sub bckExport_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bckExport.DoWork
        ' Any exception that escapes EsportaDati is caught by the BackgroundWorker and shows up as
        ' e.Error in RunWorkerCompleted.
        EsportaDati()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread once the worker ends, whether it finished, was cancelled or threw, and
    ''' restores the controls to their idle state.
    ''' </summary>
    Private Sub bckExport_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckExport.RunWorkerCompleted
        btnAnnullaExport.Visible = False
        btnAvviaExport.Visible = True
        pnlStep1.Enabled = True
        txtNomeFile.Clear()
        lblStatoExport.Text = ""
        lblPercentuale.Text = ""
        pbxStatoExport.Value = 0
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, "Errore", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        If annullaExport = True Then
            MessageBox.Show("Esportazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            annullaExport = False
        End If

    End Sub

    ''' <summary>
    ''' Checks only that a file name is present; the path itself is not validated here.
    ''' </summary>
    Public Function ControllaScelta() As Boolean

        If txtNomeFile.Text = "" Then
            MessageBox.Show("Selezionare il percorso ed un nome per il file", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            btnSalvaNome.Focus()
            Return False
        End If

        Return True
    End Function
    Public Sub EsportaDati()
        Dim messaggio As String
        Dim errori As Integer = 0
        Dim daEsportare As New DataTable
        Dim totEsporta As String
        Dim totInseriti As Integer = 0
        Dim streamFile As IO.StreamWriter = Nothing
        Dim streamErrori As IO.StreamWriter = Nothing
        Dim rich As New GALLAREX.Enterprise.Agevolazioni.Richieste
        Dim req As List(Of Enterprise.Agevolazioni.IRequisito)
        Dim i As Integer

        Try
        streamFile = Fn.CreateStreamWriter(txtNomeFile.Text)
        ' The log path is relative to the current directory: for C:\out\dati.csv it becomes
        ' LOG\dati.log.
        streamErrori = Fn.CreateStreamWriter("LOG\" & IO.Path.GetFileNameWithoutExtension(txtNomeFile.Text) & ".log")
        req = rich.OttieniRequisiti(Me.IDMotivazione, Me.AnnoRiferimento, True, False, False)
        ' These 26 fixed columns must keep the same order as the 26 fields joined for each row
        ' below. Both the header and every row end with a trailing semicolon.
        totEsporta = "TIPO;ANNO;NUM.PROT;DATA PROT.;MOTIVAZIONE;COD.FISCALE;COGNOME;NOME;INDIRIZZO;DICHIARAZIONE;REDDITI;REND.PART.MOB.;DETRAZIONI;ISR;PATR.MOB;DETR.PATR.MOB;PATR.IMMOB;DETR.PATR.IMMOB;ISP;ISE;SC.EQ;ISEE;NOTE;ESITO STATO;ESITO NOTE;INVIATA RACCOM.;"
        ' For each requisite the header adds its short name, then "name DESC" if the free-text
        ' field is enabled, then name+key for each AltriDati entry. The row loop walks the same
        ' req list in the same way, so its cells line up with these headers.
        For Each r As Enterprise.Agevolazioni.IRequisito In req
            totEsporta &= r.NomeRequisitoBreve + ";"
            If r.RequisitoAltroDescrizioneAbilitato Then
                totEsporta &= r.NomeRequisitoBreve + " DESC;"
            End If
            If r.AltriDati IsNot Nothing Then
                For Each valore As KeyValuePair(Of String, Object) In r.AltriDati
                    totEsporta &= r.NomeRequisitoBreve + valore.Key + ";"
                Next
            End If
        Next
        streamFile.WriteLine(totEsporta)

        i = 0
        ' Example: "5" gives i = 4, the fifth row. "0" gives -1, which fails the check, so i stays
        ' 0.
        If NumeroRigPartenza.Trim <> "" Then
            If Fn.isLong(NumeroRigPartenza, False) Then
                If Fn.cnInt(NumeroRigPartenza) - 1 >= 0 Then
                    i = Fn.cnInt(NumeroRigPartenza) - 1
                End If
            End If

        End If
        ' If i is past the last row, the loop never runs and the file holds only the header.
        For i2 As Integer = i To DatiExport.Rows.Count - 1
            Try
                ' Exit Sub still runs the Finally block, which closes both writers, but it skips
                ' the completion message at the end.
                If annullaExport Then
                    streamFile.Close()
                    Exit Sub
                End If
                messaggio = "Esportazione domanda " + (i2 + 1).ToString + " di " & DatiExport.Rows.Count & " con " & errori & " errori : " + DatiExport.Rows(i2).Item("Cognome").ToString + " " + DatiExport.Rows(i2).Item("Nome").ToString
                Me.AggiornaTestoProgress(i2 + 1, DatiExport.Rows.Count, messaggio)
                totInseriti += 1

                Dim isee As String = ""
                Dim isp As String = ""
                Dim ise As String = ""
                Dim enteIsee As String = ""

                ' The four empty strings passed last are then written as the computed ISR, ISP,
                ' ISE and ISEE columns.
                rich.CalcolaDichiarazioneISEE(DatiExport.Rows(i2).Item("Redditi").ToString, DatiExport.Rows(i2).Item("RendimentoPatrimonioMobiliare").ToString, DatiExport.Rows(i2).Item("Detrazioni").ToString, DatiExport.Rows(i2).Item("PatrimonioMobiliare").ToString, DatiExport.Rows(i2).Item("DetrazionePatrimonioMobiliare").ToString, DatiExport.Rows(i2).Item("PatrimonioImmobiliare").ToString, DatiExport.Rows(i2).Item("DetrazionePatrimonioImmobiliare").ToString, DatiExport.Rows(i2).Item("ScalaEquiv").ToString, isee, isp, ise, enteIsee)

                ' Unless the row's flag is exactly "S", the ISEE column shows the value stored
                ' with the declaration rather than the computed one.
                If DatiExport.Rows(i2).Item("flCalcolaISEECaf").ToString <> "S" Then
                    enteIsee = DatiExport.Rows(i2).Item("ValoreISEEDichiarazione").ToString
                End If
                ' The input data, the control parameters for the row's own year and motivation,
                ' and the derived values are built once per row and shared by every requisite's
                ' Verifica call.
                Dim reqDatiInput As RequisitoDatiInput = rich.OttieniRequisitiDatiInput(DatiExport.Rows(i2))
                Dim reqParCon As New RequisitoParametriControllo
                reqParCon.Carica(DatiExport.Rows(i2).Item("AnnoRiferimento").ToString, DatiExport.Rows(i2).Item("fIDAgevolazioneMotivazione").ToString)
                Dim reqDatiCalc As New RequisitoDatiCalcolati
                reqDatiCalc.Calcola(reqDatiInput, reqParCon, False)

                totEsporta = FormattaValoreCsv(DatiExport.Rows(i2).Item("Tipo").ToString()) & ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("AnnoRiferimento").ToString()) & ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("NumeroProtocollo").ToString()) & ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("FDataProtocollo").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("DescrizioneAgevolazioneMotivazione").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("CodiceFiscale").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("Cognome").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("Nome").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("Indirizzo").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("flCompilaISEE").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("Redditi").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("RendimentoPatrimonioMobiliare").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("Detrazioni").ToString()) + ";" &
                    FormattaValoreCsv(isee) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("PatrimonioMobiliare").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("DetrazionePatrimonioMobiliare").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("PatrimonioImmobiliare").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("DetrazionePatrimonioImmobiliare").ToString()) + ";" &
                    FormattaValoreCsv(isp) + ";" &
                    FormattaValoreCsv(ise) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("ScalaEquiv").ToString()) + ";" &
                    FormattaValoreCsv(enteIsee) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("NotaAllegata").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("DescrizioneAgevolazioneEsito").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("NotaEsito").ToString()) + ";" &
                    FormattaValoreCsv(DatiExport.Rows(i2).Item("flNotificata").ToString()) + ";"
                For Each r As Enterprise.Agevolazioni.IRequisito In req
                    ' A failing Verifica writes its exception message into that requisite's cell
                    ' rather than dropping the row, so the column count stays the same.
                    Try
                        totEsporta &= FormattaValoreCsv(If(r.Verifica(reqDatiInput, reqParCon, reqDatiCalc), r.EsitoStringaOk, r.EsitoStringaErr)) + ";"

                    Catch ex As Exception
                        totEsporta &= FormattaValoreCsv(ex.Message) + ";"
                    End Try
                    If r.RequisitoAltroDescrizioneAbilitato Then
                        totEsporta &= FormattaValoreCsv(r.Altro) + ";"
                    End If
                    If r.AltriDati IsNot Nothing Then
                        For Each valore As KeyValuePair(Of String, Object) In r.AltriDati
                            ' A Nothing value becomes an empty, unquoted cell.
                            totEsporta &= FormattaValoreCsv(If(valore.Value Is Nothing, Nothing, valore.Value.ToString())) & ";"
                        Next
                    End If
                Next
                streamFile.WriteLine(totEsporta)
                totInseriti += 1

            Catch ex As Exception
                ' A row-level failure leaves the row out of the CSV and logs the running error
                ' count, the surname, the first name and the message.
                errori = errori + 1
                streamErrori.WriteLine(errori & " | " & DatiExport.Rows(i2).Item("Cognome").ToString + " " + DatiExport.Rows(i2).Item("Nome").ToString & " | " & ex.Message)
                messaggio = "Esportazione domanda " + (i2 + 1).ToString + " di " & DatiExport.Rows.Count & " con " & errori & " errori : " + DatiExport.Rows(i2).Item("Cognome").ToString + " " + DatiExport.Rows(i2).Item("Nome").ToString
                Me.AggiornaTestoProgress(i2 + 1, DatiExport.Rows.Count, messaggio)
            End Try
        Next

        Finally
            ' Runs after a normal end, a cancel or an exception. An exception still reaches
            ' RunWorkerCompleted through e.Error once the writers are closed.
            If streamErrori IsNot Nothing Then streamErrori.Close()
            If streamFile IsNot Nothing Then streamFile.Close()
        End Try
        ' Shown on the worker thread, so RunWorkerCompleted fires only after the user dismisses
        ' this box.
        MessageBox.Show("Esportazione domande completato", "Processo terminato", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Quotes every value and doubles any quote inside it: ab"c becomes "ab""c". An empty string
    ''' becomes "", while Nothing becomes an empty, unquoted field.
    ''' </summary>
    Public Function FormattaValoreCsv(ByVal valore As String) As String
        Dim rVal As String = ""

        If valore Is Nothing Then
            rVal = ""
        Else
            rVal = """" & valore.Replace("""", """""") & """"
        End If

        Return rVal
    End Function

    ''' <summary>
    ''' Its signature matches AggiornaTestoProgress so the method can re-invoke itself on the UI
    ''' thread.
    ''' </summary>
    Public Delegate Sub AggiornaTestoProgressDelegato(ByVal valCorrente As Integer, ByVal totale As Integer, ByVal DescrizioneExpor As String)


    Public Sub AggiornaTestoProgress(ByVal valCorrente As Integer, ByVal totale As Integer, ByVal DescrizioneExpor As String)
        If Me.InvokeRequired Then
            ' Invoke is synchronous, so the worker waits until the controls are updated before it
            ' goes on to the next row.
            Me.Invoke(New AggiornaTestoProgressDelegato(AddressOf AggiornaTestoProgress), New Object() {valCorrente, totale, DescrizioneExpor})
        Else

            lblStatoExport.Text = DescrizioneExpor
            ' Maximum is set before Value so that a value up to the new total is always in range.
            pbxStatoExport.Maximum = totale
            pbxStatoExport.Value = valCorrente
            If Not annullaExport Then
                ' Example: 3 of 8 gives 37.5, shown as "37.50%" with the current culture's decimal
                ' separator.
                lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((valCorrente / totale) * 100, 2))
            End If
        End If

    End Sub

End Class
