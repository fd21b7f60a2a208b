' Collects a start year and an output file name, lists the delinquency cases in a grid covering
' four consecutive years, and runs the report extraction on a background worker. The start button
' validates the inputs, locks them, and passes the year text, the ticked cases and the file name
' to the worker. The worker wraps the outcome of myElab.AvviaEstrazione in a two-element array. On
' completion the controls are restored, and the result is reported as cancelled, successful with
' counts, or failed. Progress events from myElab are redirected to the UI thread, and the form
' cannot close while the worker is busy.
Imports Orm.Data
Imports Orm.OrmHelpers
Imports Orm.Iterator
Imports GALLAREX.Dichiarazioni
Imports System.ComponentModel
Imports Orm.Cursors

Public Class frmEnterpriseReport11

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#Region "Selezione output"
    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        If dlgSalvaFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub
#End Region

#Region "Gestione esecuzione asincrona"
    ''' <summary>
    ''' One instance serves every run, so its counters and ElaborazioneAnnullata flag still hold the
    ''' last run's values when the completion handler reads them. WithEvents lets
    ''' myElab_AvanzamentoElaborazione receive its progress events.
    ''' </summary>
    Private WithEvents myElab As New Report11AnalisiResiduiIncassare

    Private Sub btnAnnullaElaborazione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnnullaElaborazione.Click
        Dim ris As DialogResult
        ris = MessageBox.Show("Annullare l'elaborazione?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ris = Windows.Forms.DialogResult.Yes Then
            ' This only asks for cancellation. The worker keeps running until AvviaEstrazione
            ' returns, and the completion handler then reports the run as cancelled through
            ' ElaborazioneAnnullata.
            myElab.Annulla()
            Me.lblMessaggio.Text = "Annullamento in corso"
        End If
    End Sub

    ''' <summary>
    ''' Checks run in order (year present, year numeric, file name present) and stop at the first
    ''' failure, focusing the control to fix and returning False.
    ''' </summary>
    Public Function ControllaParametri() As Boolean
        If Me.txtPVAnnoPartenza.Text.Trim = "" Then
            MessageBox.Show("Impostare l'anno da controllare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtPVAnnoPartenza.Focus()
            Return False
        End If

        If Not isLong(Me.txtPVAnnoPartenza.Text, False) Then
            MessageBox.Show("L'anno da controllare deve essere un numero", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtPVAnnoPartenza.Focus()
            Return False
        End If

        If Me.txtNomeFile.Text.Trim = "" Then
            MessageBox.Show("Selezionere il nome del file con salvare il report", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.btnSalvaNome.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btnAvviaElaborazione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaElaborazione.Click
        If ControllaParametri() Then

            Me.btnAnnullaElaborazione.Visible = True
            Me.btnAvviaElaborazione.Visible = False
            btnSalvaNome.Enabled = False
            txtPVAnnoPartenza.Enabled = False

            ' The array order must match the indexes read in DoWork: 0 is the year text, 1 is the
            ' ticked cases, 2 is the file name. The case list is built here on the UI thread, so
            ' the worker never reads the grid.
            Me.bckElaborazione.RunWorkerAsync(New Object() {Me.txtPVAnnoPartenza.Text, OttieniCasistichePerDettagli(), Me.txtNomeFile.Text})
        End If

    End Sub

    Private Sub bckElaborazione_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckElaborazione.DoWork
        Dim ris As Object() ' Risultato della funzione: ris(0) = true (ok), ris(1) = messaggio di errore

        Try

            ' Any exception is caught and returned as {False, message}, so the completion handler
            ' never has to inspect e.Error. A cancelled run still returns {True, ""}.
            myElab.AvviaEstrazione(e.Argument(0), e.Argument(1), e.Argument(2))
            ris = New Object() {True, ""}

        Catch ex As Exception
            ris = New Object() {False, ex.Message}
        End Try

        e.Result = ris
    End Sub

    Private Sub bckElaborazione_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckElaborazione.RunWorkerCompleted

        btnAnnullaElaborazione.Visible = False
        btnAvviaElaborazione.Visible = True
        btnSalvaNome.Enabled = True
        txtPVAnnoPartenza.Enabled = True

        ' The file name is cleared, so the next start fails validation until a new file is chosen.
        txtNomeFile.Clear()
        lblPercentuale.Text = ""
        pbxStatoElaborazione.Value = 0
        lblMessaggio.Text = ""

        ' A True flag covers both a finished run and a cancelled one. The flag on myElab tells
        ' them apart.
        If e.Result(0) Then
            If myElab.ElaborazioneAnnullata Then
                MessageBox.Show("Elaborazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Elaborazione conclusa con successo:" & vbCrLf & _
                                " - Verificati " & myElab.NumeroRecordElaborare & " persone fisiche/giuridiche " & _
                                " - Generati " & myElab.NumeroErrori & " errori ", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If

        Else
            MessageBox.Show("Errore durante l'elaborazione: " & e.Result(1).ToString, "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Sub myElab_AvanzamentoElaborazione() Handles myElab.AvanzamentoElaborazione
        If Me.InvokeRequired Then
            ' The call re-enters this same parameterless method on the UI thread. The delegate
            ' type is borrowed from Report01VerificaEsenzione and only needs a matching signature.
            ' Invoke is synchronous, so the worker waits for each update.
            Me.Invoke(New Report01VerificaEsenzione.AvanzamentoElaborazioneDelegato(AddressOf myElab_AvanzamentoElaborazione))
        Else
            ' Maximum is set before Value, because a Value above the current Maximum would throw.
            Me.pbxStatoElaborazione.Maximum = myElab.NumeroRecordElaborare
            Me.pbxStatoElaborazione.Value = myElab.ProgressoCorrente
            lblMessaggio.Text = "Analisi in corso della riga " & myElab.ProgressoCorrente.ToString & " di " & myElab.NumeroRecordElaborare.ToString & " con " & myElab.NumeroErrori.ToString & " errori "
            ' With 25 of 200 records processed, 25 / 200 * 100 = 12.5, shown as "12.50%".
            lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((myElab.ProgressoCorrente) / (myElab.NumeroRecordElaborare) * 100, 2))
        End If
    End Sub
#End Region

    Private Sub frmEnterpriseReport11_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Preparo la connessione al database
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)


        ' Both database connections are opened before the grid is filled, which happens on every
        ' load.
        InizializzaConnessioneDatabaseProdotti(TipoConnessioneDatabase.Automatica, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)

        InizializzaFiltriCasistiche()
    End Sub


    ''' <summary>
    ''' Closing is cancelled while the worker runs, so the worker cannot outlive the form and its
    ''' controls.
    ''' </summary>
    Private Sub frmEnterpriseReport11_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.bckElaborazione.IsBusy Then
            MessageBox.Show("Elaborazione in corso: terminare l'elaborazione", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The grid is always emptied first. If the year is blank or not numeric, it stays empty, and a
    ''' run would then get an empty case list.
    ''' </summary>
    Sub InizializzaFiltriCasistiche()
        Dim AnnoPartenza As Integer

        Me.grdFiltroCasiPerDettaglio.Rows.Clear()

        If Me.txtPVAnnoPartenza.Text.Trim = "" Or Not isLong(Me.txtPVAnnoPartenza.Text, False) Then
            Exit Sub
        End If

        AnnoPartenza = cnInt(Me.txtPVAnnoPartenza.Text)

        ' Columns 3 to 6 are headed with the start year and the three following years, and the
        ' arrival year is the last of them. For example, 2020 gives 2020, 2021, 2022, 2023, and
        ' the arrival year is 2023.
        Me.grdFiltroCasiPerDettaglio.Columns(3).HeaderText = AnnoPartenza.ToString
        Me.grdFiltroCasiPerDettaglio.Columns(4).HeaderText = (AnnoPartenza + 1).ToString
        Me.grdFiltroCasiPerDettaglio.Columns(5).HeaderText = (AnnoPartenza + 2).ToString
        Me.grdFiltroCasiPerDettaglio.Columns(6).HeaderText = (AnnoPartenza + 3).ToString
        Me.txtPVAnnoArrivo.Text = (AnnoPartenza + 3).ToString

        For Each caso As Report11AnalisiResiduiIncassare.CasisticaMorosita In Report11AnalisiResiduiIncassare.OttieniCasisticheMorosita
            ' Each row starts ticked with 1 in column 0. The case object is kept in the row Tag,
            ' so the selection can be rebuilt from the grid alone.
            Dim newIndex As Integer = Me.grdFiltroCasiPerDettaglio.Rows.Add({1, caso.Codice, caso.Descrizione, caso.DescrizioneAnno1, caso.DescrizioneAnno2, caso.DescrizioneAnno3, caso.DescrizioneAnno4, caso.StringaControllo})
            Me.grdFiltroCasiPerDettaglio.Rows.Item(newIndex).Tag = caso
        Next
    End Sub

    ''' <summary>
    ''' Returns the Tag of every row whose column 0 equals 1, in grid order. An empty grid gives an
    ''' empty list.
    ''' </summary>
    Function OttieniCasistichePerDettagli() As List(Of Report11AnalisiResiduiIncassare.CasisticaMorosita)
        Dim lista As New List(Of Report11AnalisiResiduiIncassare.CasisticaMorosita)

        ' Elabora la lista
        For Each riga As DataGridViewRow In grdFiltroCasiPerDettaglio.Rows
            If riga.Cells(0).Value = 1 Then
                With lista
                    .Add(riga.Tag)
                End With
            End If
        Next

        Return lista
    End Function

    Private Sub txtPVAnnoPartenza_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPVAnnoPartenza.Leave
        ' Leaving the year box rebuilds the grid, so any unticked cases are ticked again.
        InizializzaFiltriCasistiche()
    End Sub
End Class
