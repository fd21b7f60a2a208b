' Runs an import of the residents registry table from a user-chosen file on a background worker,
' so the form stays responsive while it runs. The start button checks the path and asks for
' confirmation. It then passes the log path, the source path and the "clear existing data" flag to
' the worker, which calls ImportaDati on the shared myAnagrafeResidenti instance. Progress events
' from that instance are marshalled back to the UI thread. Cancellation goes through the same
' instance, and the completion handler reads its ImportAnnullato flag before the worker's result.
Imports GALLAREX.AnagrafeResidentiFilesAnnuali

Public Class frmAnagrafeResidentiImporta
    ''' <summary>
    ''' WithEvents wires the MessaggioImport handler below. The worker, the cancel button and the
    ''' completion handler all use this one instance.
    ''' </summary>
    Private WithEvents myAnagrafeResidenti As New AnagrafeResidentiFilesAnnuali

    ''' <summary>
    ''' The database connection is set up when the form loads, before any import can start.
    ''' </summary>
    Private Sub frmEnterpriseAnagrafeResidentiImporta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Inizializzo la connessione
        InizializzaConnessioneDatabase(TipoConnessioneDatabase.Automatica, Nothing)
    End Sub

    Private Sub btnSfogliaAnagrafeResidenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaAnagrafeResidenti.Click
        ' Ottengo il file della tabella da importare
        Dim dlg As New OpenFileDialog
        dlg.Filter = "File tabella anagrafe residenti|*.*"
        dlg.Title = "Selezionare il file contenente la tabella dell'anagrafe residenti"
        dlg.Multiselect = False
        If dlg.ShowDialog() = DialogResult.OK Then
            txtPathAnagrafeResidenti.Text = dlg.FileName
        End If
    End Sub

    ''' <summary>
    ''' With no declared return type the Boolean comes back as Object. It fails on an empty path or
    ''' a file that does not exist, and it moves the focus back to the path box.
    ''' </summary>
    Public Function ControllaFileImportare()
        ' Controllo la correttezza del file da importare
        If txtPathAnagrafeResidenti.Text = "" Then
            MessageBox.Show("Selezionare il file TABELLA ANAGRAFE RESIDENTI da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPathAnagrafeResidenti.Focus()
            Return False
        ElseIf Not IO.File.Exists(txtPathAnagrafeResidenti.Text) Then
            MessageBox.Show("Il file TABELLA ANAGRAFE RESIDENTI da importare non è stato trovato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPathAnagrafeResidenti.Focus()
            Return False
        End If
        Return True
    End Function

    Private Sub btnAvviaImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        If Not ControllaFileImportare() Then Return

        If MessageBox.Show("Avviare l'import dei file?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return

        ' Avvio il thread secondario per la sincronizzazione
        lblMessaggioImport.Text = "Caricamento in corso..."
        ' The array order must match the indexes read in DoWork: 0 is the log file, 1 is the
        ' source file and 2 is the clear flag. The log path is passed as typed, without any check.
        Me.bckImport.RunWorkerAsync(New Object() {txtFileLog.Text, txtPathAnagrafeResidenti.Text, chkSvuotaDatiEsistenti.Checked})

        ' Mostro il pulsante di annullamento
        Me.btnAnnullaImport.Visible = True
        Me.btnAvviaImport.Visible = False
        Me.btnSfogliaAnagrafeResidenti.Enabled = False
    End Sub

    Private Sub btnAnnullaImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnnullaImport.Click
        ' Annullo l'importazione in corso
        If MessageBox.Show("Annullare l'importazione in corso?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return

        ' This only signals the import object. The worker ends when ImportaDati returns, and then
        ' the completion handler reports the cancellation.
        myAnagrafeResidenti.AnnullaImport()
    End Sub

    Private Sub bckImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckImport.DoWork
        Try
            ' Ottengo i dati dell'importazione
            Dim args As Object() = DirectCast(e.Argument, Object())
            myAnagrafeResidenti.ImportaDati(CStr(args(0)), CStr(args(1)), CBool(args(2)))
            ' The result is a two-element array of success flag and message. Exceptions are caught
            ' here, so the completion handler reads e.Result rather than e.Error.
            e.Result = {True, ""}
        Catch ex As Exception
            e.Result = {False, ex.Message}
        End Try
    End Sub

    Public Sub myAnagrafeContribuenti_MessaggioImport(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer) Handles myAnagrafeResidenti.MessaggioImport
        ' The event is raised on the worker thread. Invoke calls this same method again on the UI
        ' thread and blocks the worker until the controls are updated.
        If Me.InvokeRequired Then
            Me.Invoke(New MessaggioImportDelegato(AddressOf myAnagrafeContribuenti_MessaggioImport), New Object() {messaggio, corrente, max, numErrori})
            Exit Sub
        End If

        ' Modifico la barra di caricamento
        Me.pbarImport.Maximum = max
        Me.pbarImport.Value = corrente
        lblMessaggioImport.Text = messaggio
    End Sub

    Private Sub bckImport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckImport.RunWorkerCompleted
        ' Modifico le interfaccia per indicare che il caricamento è terminato
        Me.btnAnnullaImport.Visible = False
        Me.btnAvviaImport.Visible = True
        Me.btnSfogliaAnagrafeResidenti.Enabled = True
        ' Setting 1 of 1 shows the bar as full whatever the last progress was.
        Me.pbarImport.Maximum = 1
        Me.pbarImport.Value = 1

        ' Cancellation is checked first, so a cancelled run shows only the cancel message and
        ' ignores e.Result.
        If myAnagrafeResidenti.ImportAnnullato Then
            lblMessaggioImport.Text = "Importazione annullata"
            MessageBox.Show("Importazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        lblMessaggioImport.Text = "Sincronizzazione completata"
        If e.Result(0) Then
            MessageBox.Show("Importazione completata con successo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Importazione completata con errori:" & e.Result(1), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub frmEnterpriseAnagrafeResidentiImporta_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Setting e.Cancel keeps the form open while the worker runs.
        If bckImport.IsBusy Then
            MessageBox.Show("Impossibile chiudere, importazione in corso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
            Return
        End If
    End Sub

    ''' <summary>
    ''' The chosen log path is only written to the text box. It is passed to the worker when the
    ''' import starts.
    ''' </summary>
    Private Sub btnSalvaIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaIn.Click
        Dim dlg As New SaveFileDialog()
        dlg.Filter = "File log errori|*.log"
        dlg.Title = "Salvare il file log con nome"
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtFileLog.Text = dlg.FileName
        End If
    End Sub
End Class
