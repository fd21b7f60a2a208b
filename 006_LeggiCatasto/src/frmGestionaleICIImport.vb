' Collects the paths of four input tables and a log file, checks the tables, and then runs the
' import on a BackgroundWorker so the form stays responsive. The worker calls ImportaDati on the
' shared importer. The importer's MessaggioImport events are marshalled back to the UI thread to
' move the progress bar and update the label. The browse and start buttons are locked while the
' worker runs and restored in RunWorkerCompleted, which reads ImportAnnullato to choose between
' the cancel message and the success or error message. The form refuses to close while the worker
' is busy.
Imports System.Windows.Forms
Imports System.IO

Public Class frmGestionaleICIImport
    ''' <summary>
    ''' A single importer instance is shared by the start, cancel, worker and completion handlers.
    ''' WithEvents lets MessaggioImport be handled below, and it lets ImportAnnullato be read after
    ''' the run ends.
    ''' </summary>
    Private WithEvents myIciGestionale As New ICIGestionaleImportPiuTipologie
    Private Sub btnSfogliaICIDichiarazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaICIDichiarazioni.Click
        Dim objFile As New OpenFileDialog
        objFile.Filter = "File tabella dichiarazioni|*.*"
        objFile.Title = "Selezionare il file contenente la tabella delle dichiarazioni"
        objFile.Multiselect = False
        If objFile.ShowDialog() = DialogResult.OK Then
            Me.txtPathICIDichiarazioni.Text = objFile.FileName
        End If
    End Sub
    ''' <summary>
    ''' Multiselect is not set here, but OpenFileDialog defaults to single selection, so this button
    ''' behaves like the other browse buttons.
    ''' </summary>
    Private Sub btnSfogliaICIOggetti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaICIOggetti.Click
        Dim objFile As New OpenFileDialog
        objFile.Filter = "File tabella oggetti|*.*"
        objFile.Title = "Selezionare il file contenente la tabella degli oggetti"
        If objFile.ShowDialog() = DialogResult.OK Then
            Me.txtPathICIOggetti.Text = objFile.FileName
        End If
    End Sub
    Private Sub btnSfogliaICIAgevolazioni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaICIAgevolazioni.Click
        Dim objFile As New OpenFileDialog
        objFile.Filter = "File tabella agevolazioni|*.*"
        objFile.Title = "Selezionare il file contenente la tabella delle agevolazioni"
        objFile.Multiselect = False
        If objFile.ShowDialog() = DialogResult.OK Then
            Me.txtPathICIAgevolazioni.Text = objFile.FileName
        End If
    End Sub
    Private Sub btnSfogliaICIContribuenti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfogliaICIContribuenti.Click
        Dim objFile As New OpenFileDialog
        objFile.Filter = "File tabella contribuenti|*.*"
        objFile.Title = "Selezionare il file contenente la tabella dei contribuenti"
        objFile.Multiselect = False
        If objFile.ShowDialog() = DialogResult.OK Then
            Me.txtPathICIContribuenti.Text = objFile.FileName
        End If
    End Sub

    ''' <summary>
    ''' The four table paths are checked in a fixed order. The first empty or nonexistent one shows
    ''' a warning, gets focus and makes the function return False. The log path is not checked. With
    ''' no declared return type, the function returns an Object that holds a Boolean.
    ''' </summary>
    Function ControllaFileImportare()
        If txtPathICIDichiarazioni.Text = "" Then
            MessageBox.Show("Selezionare il file TABELLA DICHIARAZIONI da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtPathICIDichiarazioni.Focus()
            Return False
        ElseIf Not System.IO.File.Exists(Me.txtPathICIDichiarazioni.Text) Then
            MessageBox.Show("Il file TABELLA DICHIARAZIONI da importare non è stato trovato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtPathICIDichiarazioni.Focus()
            Return False

        ElseIf Me.txtPathICIOggetti.Text = "" Then
            MessageBox.Show("Selezionare il file TABELLA OGGETTI da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtPathICIOggetti.Focus()
            Return False
        ElseIf Not System.IO.File.Exists(Me.txtPathICIOggetti.Text) Then
            MessageBox.Show("Il file TABELLA OGGETTI da importare non è stato trovato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtPathICIOggetti.Focus()
            Return False
        ElseIf Me.txtPathICIAgevolazioni.Text = "" Then
            MessageBox.Show("Selezionare il file TABELLA AGEVOLAZIONI da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtPathICIAgevolazioni.Focus()
            Return False
        ElseIf Not System.IO.File.Exists(Me.txtPathICIAgevolazioni.Text) Then
            MessageBox.Show("Il file TABELLA AGEVOLAZIONI da importare non è stato trovato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtPathICIAgevolazioni.Focus()
            Return False
        ElseIf Me.txtPathICIContribuenti.Text = "" Then
            MessageBox.Show("Selezionare il file TABELLA CONTRIBUENTI da importare", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtPathICIContribuenti.Focus()
            Return False
        ElseIf Not System.IO.File.Exists(Me.txtPathICIContribuenti.Text) Then
            MessageBox.Show("Il file TABELLA CONTRIBUENTI da importare non è stato trovato", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.txtPathICIContribuenti.Focus()
            Return False
        End If
        Return True
    End Function
    Private Sub btnAvviaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaImport.Click
        If Not ControllaFileImportare() Then
            Return
        End If

        If MessageBox.Show("Avviare l'import dei file?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Me.lblMessaggioImport.Text = "Caricamento in corso..."
            ' The array order is log, dichiarazioni, oggetti, agevolazioni, contribuenti. DoWork
            ' unpacks it by index in that order, so the two must change together. The log path can
            ' still be empty here.
            Me.bckImport.RunWorkerAsync(New Object() {txtFileLog.Text, txtPathICIDichiarazioni.Text, txtPathICIOggetti.Text, txtPathICIAgevolazioni.Text, txtPathICIContribuenti.Text})
            ' The browse buttons are disabled so the paths already handed to the worker cannot be
            ' edited mid-run. Only RunWorkerCompleted re-enables them.
            Me.btnAnnullaImport.Visible = True
            Me.btnAvviaImport.Visible = False
            Me.btnSfogliaICIAgevolazioni.Enabled = False
            Me.btnSfogliaICIContribuenti.Enabled = False
            Me.btnSfogliaICIDichiarazioni.Enabled = False
            Me.btnSfogliaICIOggetti.Enabled = False
        End If
    End Sub
    Private Sub btnAnnullaImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaImport.Click
        If MessageBox.Show("Annullare l'importazione in corso?", "Attenzione", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Cancellation goes through the importer rather than the worker's CancelAsync. The
            ' worker therefore ends normally, and the completion handler tells a cancelled run
            ' apart through ImportAnnullato.
            myIciGestionale.AnnullaImport()
        End If
    End Sub
    ''' <summary>
    ''' Runs on the worker thread. Any exception is caught and packed into e.Result as {False,
    ''' message}, so the completion handler always finds a two-item array in Result. Without the
    ''' catch, reading e.Result there would throw.
    ''' </summary>
    Private Sub bckImport_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckImport.DoWork
        Try
            Dim args As Object() = DirectCast(e.Argument, Object())
            myIciGestionale.ImportaDati(CStr(args(0)), CStr(args(1)), CStr(args(2)), CStr(args(3)), CStr(args(4)))
            e.Result = New Object() {True, ""}
        Catch ex As Exception
            e.Result = New Object() {False, ex.Message}
        End Try
    End Sub
    Public Sub myIciGestionale_MessaggioImport(ByVal messaggio As String, ByVal corrente As Integer, ByVal max As Integer, ByVal numErrori As Integer) Handles myIciGestionale.MessaggioImport
        ' The event is raised on the worker thread. Invoke re-enters this same handler on the UI
        ' thread and blocks the worker until the controls are updated.
        If InvokeRequired Then
            Me.Invoke(New ICIGestionaleImportPiuTipologie.MessaggioImportDelegato(AddressOf myIciGestionale_MessaggioImport), messaggio, corrente, max, numErrori)
            Exit Sub
        End If

        ' Maximum must be set before Value, because a Value outside Minimum to Maximum throws. For
        ' example, corrente 50 with max 200 becomes Maximum 200 and then Value 50. If the old
        ' Maximum were 10, setting Value first would fail.
        pbarImport.Maximum = max
        Me.pbarImport.Value = corrente
        Me.lblMessaggioImport.Text = messaggio & " con " & numErrori.ToString & " errori"
    End Sub

    Private Sub bckImport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckImport.RunWorkerCompleted
        Me.btnAnnullaImport.Visible = False
        Me.btnAvviaImport.Visible = True
        Me.btnSfogliaICIAgevolazioni.Enabled = True
        Me.btnSfogliaICIContribuenti.Enabled = True
        Me.btnSfogliaICIDichiarazioni.Enabled = True
        Me.btnSfogliaICIOggetti.Enabled = True

        ' Setting Maximum and Value both to 1 shows the bar as full whatever the final progress
        ' was.
        Me.pbarImport.Maximum = 1
        Me.pbarImport.Value = 1
        ' The cancel check comes first, so a cancelled run never shows the success or error
        ' messages, even if Result(0) is True.
        If myIciGestionale.ImportAnnullato Then
            Me.lblMessaggioImport.Text = "Importazione annullata"
            MessageBox.Show("Importazione annullata", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Me.lblMessaggioImport.Text = "Sincronizzazione completata"

            ' Result(0) is a late-bound read of the Boolean stored by DoWork. On failure,
            ' Result(1) holds the exception message, which is appended straight after the colon.
            If e.Result(0) Then
                MessageBox.Show("Importazione completata con successo", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Importazione completata con errori:" & e.Result(1), "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub
    Private Sub frmEnterpriseICIImporta_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Setting e.Cancel keeps the form open. The worker keeps using the importer and the form's
        ' controls until it finishes.
        If bckImport.IsBusy Then
            MessageBox.Show("Impossibile chiudere, importazione in corso", "Attenzione", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The chosen log path is only written into txtFileLog. It reaches the importer as the first
    ''' worker argument when the import starts.
    ''' </summary>
    Private Sub btnSalvaIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaIn.Click
        Dim objSave As New SaveFileDialog
        objSave.Filter = "File log errori|*.log"
        objSave.Title = "Salvare il file log con nome"
        If objSave.ShowDialog() = DialogResult.OK Then
            txtFileLog.Text = objSave.FileName
        End If
    End Sub

    ''' <summary>
    ''' No load-time setup is done. The initial control states come from the designer.
    ''' </summary>
    Private Sub frmEnterpriseICIImporta_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
