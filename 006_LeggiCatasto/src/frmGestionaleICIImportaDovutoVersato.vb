' Lets the user choose a "dovuto" table file, a "versamenti" table file and a log file, then runs
' the import on a background worker so the form stays responsive. The click handler checks the
' paths, packs the inputs into an object array and starts the worker. The worker unpacks the array
' and hands it to the shared importer object. Progress events from the importer are moved back
' onto the UI thread. The completion handler restores the buttons and reports cancellation,
' success or the error message.
Imports System.ComponentModel
Imports System.IO
Public Class frmGestionaleICIImportaDovutoVersato

    ''' <summary>
    ''' One importer instance is shared by the worker thread, the cancel button and the completion
    ''' handler; WithEvents is what wires its MessaggioImport event to the handler below.
    ''' </summary>
    Private WithEvents myICIGestionale As New ICIGestionaleImportPiuTipologie


    Private Sub btnSfogliaICIDovuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaICIDovuto.Click
        Dim opnfiledilg As New OpenFileDialog

        With opnfiledilg
            .Filter = "File tabella dovuto|*.*"
            .Title = "Selezionare il file contenente la tabella del dovuto"
            .Multiselect = False
            ' The comparisons run left to right, so the test is true exactly when ShowDialog
            ' returns OK.
            If .ShowDialog = Windows.Forms.DialogResult.OK = True Then
                Me.txtPathICIDovuto.Text = .FileName
            End If
        End With
    End Sub

    Private Sub btnSfogliaICIVersamenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaICIVersamenti.Click
        Dim opnfiledilg As New OpenFileDialog

        With opnfiledilg
            .Filter = "File tabella versamenti|*.*"
            .Title = "Selezionare il file contenente la tabella dei versamenti"
            If .ShowDialog = Windows.Forms.DialogResult.OK = True Then
                Me.txtPathICIVersamenti.Text = .FileName
            End If
        End With
    End Sub


    ''' <summary>
    ''' Returns True or False through an untyped result. An empty path passes the check, so either
    ''' file may be left blank. Only the first missing file is reported: with both paths set and
    ''' both missing, only the dovuto box gets focus.
    ''' </summary>
    Public Function ControllaFileImportare()
        If txtPathICIDovuto.Text <> "" And Not System.IO.File.Exists(txtPathICIDovuto.Text) Then
            MessageBox.Show("Il file TABELLA DOVUTO da importare non è stato trovato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPathICIDovuto.Focus()
            Return False

        ElseIf txtPathICIVersamenti.Text <> "" And Not System.IO.File.Exists(txtPathICIVersamenti.Text) Then
            MessageBox.Show("Il file TABELLA VERSAMENTI da importare non è stato trovato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPathICIVersamenti.Focus()
            Return False


        Else
            Return True
        End If
    End Function

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        If Not ControllaFileImportare() Then Exit Sub

        If MessageBox.Show("Avviare l'import dei file?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        lblMessaggioImport.Text = "Caricamento in corso..."
        ' The order here is log path, dovuto path, dovuto delete flag, versamenti path, versamenti
        ' delete flag; DoWork reads the values by these same indexes.
        bckImport.RunWorkerAsync(New Object() {Me.txtFileLog.Text, Me.txtPathICIDovuto.Text, Me.chkDovutoEliminaDati.Checked, Me.txtPathICIVersamenti.Text, chkVersatoEliminaDati.Checked})
        ' While the worker runs, only cancel is offered, and the browse buttons are locked until
        ' RunWorkerCompleted re-enables them.
        btnAnnullaImport.Visible = True
        btnAvviaImport.Visible = False
        btnSfogliaICIDovuto.Enabled = False
        btnSfogliaICIVersamenti.Enabled = False
    End Sub

    Private Sub btnAnnullaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaImport.Click
        If MessageBox.Show("Annullare l'importazione in corso?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        ' This only asks the importer to stop; the worker ends when the import call returns, and
        ' the completion handler tells cancellation apart by reading ImportAnnullato.
        myICIGestionale.AnnullaImport()

    End Sub

    Private Sub bckImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckImport.DoWork
        Try


            ' Errors are caught here and returned as {False, message} instead of through e.Error,
            ' so e.Result is always a two-item array of success flag and text.
            Dim args As Object() = DirectCast(e.Argument, Object())
            myICIGestionale.ImportaDatiDovutoVersato(CStr(args(0)), CStr(args(1)), CBool(args(2)), CStr(args(3)), CBool(args(4)))
            e.Result = New Object() {True, ""}

        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub


    ''' <summary>
    ''' Permette di ricevere i messaggi provenienti dal thread importatore. senza accavallarsi
    ''' </summary>
    Public Sub myTarsuGestionale_MessaggioImport(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer) Handles myICIGestionale.MessaggioImport
        ' The importer raises this on the worker thread; Invoke re-enters this same method on the
        ' UI thread and blocks the worker until the controls are updated.
        If Me.InvokeRequired Then
            Me.Invoke(New ICIGestionaleImportPiuTipologie.MessaggioImportDelegato(AddressOf myTarsuGestionale_MessaggioImport), New Object() {messaggio, corrente, max, numErrori})
        Else
            ' Maximum is set before Value so that, for example, corrente 50 with max 80 fits the
            ' new range.
            pbarImport.Maximum = max
            pbarImport.Value = corrente
            lblMessaggioImport.Text = messaggio & " con " & numErrori.ToString & " errori"

        End If
    End Sub

    Private Sub bckImport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckImport.RunWorkerCompleted
        btnAnnullaImport.Visible = False
        btnAvviaImport.Visible = True
        btnSfogliaICIDovuto.Enabled = True
        btnSfogliaICIVersamenti.Enabled = True
        ' The bar is left full whatever the outcome.
        pbarImport.Maximum = 1
        pbarImport.Value = 1

        ' Cancellation is checked first, so a cancelled run shows the cancel message even if
        ' e.Result holds an error.
        If myICIGestionale.ImportAnnullato Then
            lblMessaggioImport.Text = "Importazione annullata"
            MessageBox.Show("Importazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            lblMessaggioImport.Text = "Importazione completata"
            ' e.Result(0) is the Boolean written by DoWork, read late-bound from the object array.
            If e.Result(0) Then
                MessageBox.Show("Importazione completata con successo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Importazione completata con errori:" & e.Result(1), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub frmEnterpriseICIImporta_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If bckImport.IsBusy Then
            MessageBox.Show("Impossibile chiudere, importazione in corso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Cancelling the close keeps the form open, so the worker keeps running while the form
            ' and importer still exist.
            e.Cancel = True
        End If
    End Sub

    Private Sub btnSalvaIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaIn.Click
        Dim opnFile As New SaveFileDialog

        With opnFile
            .Filter = "File log errori|*.log"
            .Title = "Salvare il file log con nome"
            If .ShowDialog = Windows.Forms.DialogResult.OK = True Then
                Me.txtFileLog.Text = .FileName
            End If
        End With
    End Sub

    Private Sub frmEnterpriseTarsuImporta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The database connection is set up when the form loads, before any import can start.
        InizializzaConnessioneDatabase()
    End Sub

End Class
