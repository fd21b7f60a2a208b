Imports SharedUtils
Imports Orm.Data
Imports AccertaTu.Data

Public Class frmAnagrafeResidentiImportaFileLAC

    Private WithEvents myAnagrafeResidenti As New AnagrafeResidentiFileLAC 'Dichiara una procedura con evento

#Region "Eventi della Form"

    Private Sub frmEnterpriseAnagrafeResidentiImporta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Inizializziamo la connessione al database
        Call Dichiarazioni.InizializzaConnessioneDatabase(TipoConnessioneDatabase.Enterprise, Nothing)

    End Sub

    Private Sub btnSfogliaAnagrafeResidenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaAnagrafeResidenti.Click

        Dim ofdLac As New OpenFileDialog

        'Impostiamo il tipo del filtro per il file di tipo .xls
        ofdLac.Filter = "File anagrafe residenti|*.xls"
        ofdLac.Title = "Selezionare il file contenente l'anagrafe residenti nel tracciato LAC"
        ofdLac.Multiselect = False

        'Visualizziamo la windows di esplorazione dei file
        If ofdLac.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            ' The path box is read-only, so it is filled only from this dialog.
            txtPathAnagrafeResidenti.Text = ofdLac.FileName
        End If

    End Sub

#End Region

#Region "Metodi Privati"

    ''' <summary>
    ''' Questa funzione verifica l'esistenza del file LAC indicato per l'importazione e la validità dell'anno
    ''' </summary>
    ''' <returns>Restituisce True se ha le carte in regola per giocare la partita</returns>
    Public Function ControllaFileImportare()

        If txtPathAnagrafeResidenti.Text = "" Then
            MessageBox.Show("Selezionare il file LAC da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPathAnagrafeResidenti.Focus()
            Return False
        ElseIf System.IO.File.Exists(txtPathAnagrafeResidenti.Text) = False Then
            MessageBox.Show("Il file LAC da importare non è stato trovato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtPathAnagrafeResidenti.Focus()
            Return False
        ElseIf txtAnnoImportazione.Text.Trim = "" Then
            MessageBox.Show("Inserire un anno per cui costruire la fotografia dell'anagrafe residenti", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtAnnoImportazione.Focus()
            Return False
        ElseIf Not Fn.isLong(txtAnnoImportazione.Text, False) Then
            MessageBox.Show("Anno d'importazione non valido", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txtAnnoImportazione.Focus()
            Return False
        End If

        Return True

    End Function

#End Region

#Region "Eventi del BackGroundWorker"

    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click

        'Controllo che i file da importare siano presenti
        If Not ControllaFileImportare() Then Exit Sub

        'Chiediamo all'utente se vuole realmente importare
        If MessageBox.Show("Avviare l'import dei file?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            'Attiva il background worker per l'importazione in un backgroud thread
            lblMessaggioImport.Text = "Caricamento in corso..."
            bckImport.RunWorkerAsync(New Object() {txtFileLog.Text, txtPathAnagrafeResidenti.Text, txtAnnoImportazione.Text, chkSvuotaDatiEsistenti.Checked})

            'Blocca la form durante l'importazione
            btnAnnullaImport.Visible = True
            btnAvviaImport.Visible = False
            ' The inputs stay locked while the worker runs because DoWork uses the values they held at start.
            txtAnnoImportazione.Enabled = False
            btnSalvaIn.Enabled = False
            chkSvuotaDatiEsistenti.Enabled = False
            btnSfogliaAnagrafeResidenti.Enabled = False

        End If

    End Sub

    Private Sub btnAnnullaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaImport.Click

        If MessageBox.Show("Annullare l'importazione in corso?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            ' This only asks the importer to stop. The worker ends when ImportaDati returns, and
            ' the buttons come back in RunWorkerCompleted.
            myAnagrafeResidenti.AnnullaImport()
        End If

    End Sub

    Private Sub bckImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckImport.DoWork

        Try
            ' An exception here is caught and put into e.Result. So e.Error stays Nothing, and
            ' failures show up only through Result(0) = False.
            Dim argomenti As Object() = CType(e.Argument, Object())
            myAnagrafeResidenti.ImportaDati(CStr(argomenti(0)), CStr(argomenti(1)), CStr(argomenti(2)), CBool(argomenti(3)))
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try

    End Sub

#End Region

#Region "Rimando il messaggio alla form"

    Public Sub myAnagrafeContribuenti_MessaggioImport(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer) Handles myAnagrafeResidenti.MessaggioImport

        ' MessaggioImport can be raised on the worker thread, so the call is re-sent to the UI
        ' thread. Exit Sub stops the controls being updated a second time from the calling thread.
        If InvokeRequired = True Then 'Può darsi che il chiamante è in un THREAD diverso da questo, nel caso ricorriamo ad una istruzione INVOKE (da VB 2008 in poi)
            Me.Invoke(New AnagrafeResidentiFilesAnnuali.MessaggioImportDelegato(AddressOf myAnagrafeContribuenti_MessaggioImport), New Object() {messaggio, corrente, max, numErrori})
            Exit Sub
        End If

        ' Maximum is set before Value because ProgressBar throws when Value is outside
        ' Minimum..Maximum. Setting Value first could fail when the new max is larger than the old
        ' one.
        pbarImport.Maximum = max
        pbarImport.Value = corrente
        lblMessaggioImport.Text = messaggio

    End Sub

#End Region

    Private Sub bckImport_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckImport.RunWorkerCompleted

        btnAnnullaImport.Visible = False
        btnAvviaImport.Visible = True
        txtAnnoImportazione.Enabled = True
        btnSalvaIn.Enabled = True
        chkSvuotaDatiEsistenti.Enabled = True
        btnSfogliaAnagrafeResidenti.Enabled = True

        ' The bar is set to 1 of 1 so it always ends full, including after a cancel or an error.
        pbarImport.Maximum = 1
        pbarImport.Value = 1

        ' Cancelling goes through the importer, not through CancelAsync, so e.Cancelled stays
        ' False. This flag is the only sign that the run was cancelled.
        If myAnagrafeResidenti.ImportAnnullato = True Then
            lblMessaggioImport.Text = "Importazione annullata"
            MessageBox.Show("Importazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            lblMessaggioImport.Text = "Importazione completata"

            ' Result is the pair built in DoWork: index 0 is the success flag and index 1 is the
            ' exception message.
            If e.Result(0) Then
                MessageBox.Show("Importazione completata con successo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Importazione completata con errori:" & e.Result(1), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

    End Sub

#Region "Eventi della Form"

    Private Sub frmEnterpriseICIImporta_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Closing is refused while the worker is busy, because the import would keep using the
        ' form's controls.
        If bckImport.IsBusy Then

            MessageBox.Show("Impossibile chiudere, importazione in corso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)

            e.Cancel = True

        End If

    End Sub

    Private Sub btnSalvaIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaIn.Click

        Dim sfd As New SaveFileDialog

        'Impostiamo il tipo del filtro e il titolo della window di salvataggio
        sfd.Filter = "File log errori|*.log"
        sfd.Title = "Salvare il file log con nome"

        'Visualizziamo la windows di esplorazione dei file
        If sfd.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txtFileLog.Text = sfd.FileName
        End If

    End Sub

#End Region

End Class
