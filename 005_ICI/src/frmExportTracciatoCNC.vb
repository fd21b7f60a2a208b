''' <summary>
''' Drives the CNC tracciato export from a window. Header parameters are loaded from
''' TracciatoCNCParametri when the form opens and saved back when it closes. The start button
''' validates the inputs, builds a fresh TracciatoCNC from the text boxes on the UI thread, and runs
''' its EsportaTracciato on bckEsportaTracciato with the combo choices and file name packed into an
''' object array. Progress events from the exporter reach AggiornaTestoProgress, which marshals onto
''' the UI thread when needed. On completion the buttons and panel are restored, and cancellation,
''' exporter error, worker exception or success is reported, checked in that order.
''' </summary>
Public Class frmExportTracciatoCNC
    Inherits ICIForm

    ''' <summary>
    ''' Created anew for each export by PreparaTracciato. The worker, the progress handler, the
    ''' cancel button and the completed handler all read this same instance, so it must be assigned
    ''' before RunWorkerAsync.
    ''' </summary>
    Private myTracciatoCNC As TracciatoCNC

    ' Checkbox filters read on the UI thread when the exporter is prepared.
    Private myFiltroSoggettiAttivi As Boolean
    Private myEscludiContitolari As Boolean

#Region "Configurazioni parametri per export del tracciato"

    ''' <summary>
    ''' Fills the header text boxes from the first row of TracciatoCNCParametri. An empty table
    ''' leaves them unchanged, and any further rows are ignored.
    ''' </summary>
    Public Sub CaricaParametri()
        Dim strSQL As String
        Dim dtbParametri As DataTable = Nothing
        strSQL = "SELECT * FROM TracciatoCNCParametri"

        Dichiarazioni.DB.ExecQry(strSQL, dtbParametri, Nothing, Nothing)

        If dtbParametri.Rows.Count > 0 Then
            txtCodiceISTATComune.Text = dtbParametri.Rows(0)("CodiceIstatComune").ToString()
            txtDataInvio.Text = dtbParametri.Rows(0)("DataInvio").ToString()
            txtNomeComune.Text = dtbParametri.Rows(0)("NomeComune").ToString()
            txtSiglaProvincia.Text = dtbParametri.Rows(0)("Provincia").ToString()
            txtProgressivoInvio.Text = dtbParametri.Rows(0)("ProgressivoInvio").ToString()
        End If
    End Sub

    Public Sub SalvaParametri()
        ' The table is kept to one row: the old row is deleted, then the current text box values
        ' are inserted, so CaricaParametri reads back exactly what is written here.
        Dichiarazioni.DB.ExecQry("DELETE * FROM TracciatoCNCParametri")

        Dim sql As String = "INSERT INTO TracciatoCNCParametri("

        ' DataInvio is added only when the text parses as a date, and the same IsDate test at the
        ' VALUES step keeps the column and value lists aligned. For example, an empty or free-text
        ' field leaves the column out entirely.
        If IsDate(txtDataInvio.Text) Then
            sql = sql & " DataInvio,"
        End If

        sql = sql & " CodiceIstatComune,"
        sql = sql & " NomeComune,"
        sql = sql & " Provincia,"
        sql = sql & " ProgressivoInvio"

        sql = sql & " ) VALUES ( "

        If IsDate(txtDataInvio.Text) Then
            sql = sql & Dichiarazioni.DB.fDate(txtDataInvio.Text) & ","
        End If

        sql = sql & Dichiarazioni.DB.fStr(txtCodiceISTATComune.Text) & ","

        sql = sql & Dichiarazioni.DB.fStr(txtNomeComune.Text) & ","
        sql = sql & Dichiarazioni.DB.fStr(txtSiglaProvincia.Text) & ","
        sql = sql & Dichiarazioni.DB.fStr(txtProgressivoInvio.Text)
        sql = sql & ")"

        Dichiarazioni.DB.ExecQry(sql)

    End Sub

#End Region

    ''' <summary>
    ''' The year combo is filled before the saved parameters are restored, and ControllaParametri
    ''' later counts its items.
    ''' </summary>
    Private Sub frmTracciatoCNC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'popola la combo degli anni
        Fn.ComboRiempi(cmbAnnoDichiarazione, Tipologiche.AnniFlussi, "Anno", "Anno", True, True)

        'carica gli ultimi parametri inseriti per l'esport del tracciato
        CaricaParametri()
    End Sub

    Private Sub btnSalvaNome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvaNome.Click
        ' Cancelling the dialog keeps the previously chosen file name.
        If Me.dlgSalvaFile.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Me.txtNomeFile.Text = dlgSalvaFile.FileName
        End If
    End Sub

    Private Sub btnChiudi_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChiudi.Click
        Me.Close()
    End Sub

    Private Sub frmTracciatoCNC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'blocca la chiusura della form se è in corso un'esportazione
        If Me.bckEsportaTracciato.IsBusy Then
            ' Cancelling the close also prevents FormClosed, so SalvaParametri does not run while
            ' an export is in progress.
            e.Cancel = True
            System.Windows.Forms.MessageBox.Show("Impossibile chiudere, terminare l'attività di export", "Attenzione", System.Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order and stops at the first failure, showing a warning and
    ''' focusing the related control where there is one. Returns True only when every check passes.
    ''' </summary>
    Public Function ControllaParametri() As Boolean
        If Me.txtNumProtocolloPartenza.Text.Trim = "" Then
            System.Windows.Forms.MessageBox.Show("Digitare un numero di protocollo di partenza", "Attenzione", System.Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            Me.txtNumProtocolloPartenza.Focus()
            Return False
        ElseIf IsLong(Me.txtNumProtocolloPartenza.Text) = False Then
            System.Windows.Forms.MessageBox.Show("Num.protocollo di partenza non valido", "Attenzione", System.Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            Me.txtNumProtocolloPartenza.Focus()
            Return False
        ElseIf Me.cmbAnnoDichiarazione.Items.Count = 1 Then
            System.Windows.Forms.MessageBox.Show("Non sono presenti flussi per cui eseguire l'export", "Attenzione", System.Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            Return False
        ElseIf Me.cmbAnnoDichiarazione.Text = "" Then
            System.Windows.Forms.MessageBox.Show("Selezionare l'anno per cui eseguire l'export", "Attenzione", System.Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            Me.cmbAnnoDichiarazione.Focus()
            Return False
        ElseIf Me.txtNomeFile.Text = "" Then
            System.Windows.Forms.MessageBox.Show("Selezionare il percorso ed un nome per il file", "Attenzione", System.Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
            Me.btnSalvaNome.Focus()
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub btnAvviaExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAvviaExport.Click
        If ControllaParametri() = False Then
            Exit Sub
        End If

        'attiva il tasto per annullare
        Me.btnAnnullaExport.Visible = True
        Me.btnAvviaExport.Visible = False

        ' Locking the input panel keeps the parameters fixed while the export runs;
        ' RunWorkerCompleted enables it again.
        Me.pnlStep1.Enabled = False

        'prepara l'esportatore sul thread della UI prima di avviare il worker
        PreparaTracciato()

        ' Control values are read here on the UI thread and passed in an array so the worker does
        ' not touch the controls. The order (year, convalida index, scartato index, tipo index,
        ' file name) must match the indexes unpacked in DoWork.
        Me.bckEsportaTracciato.RunWorkerAsync(New Object() {Me.cmbAnnoDichiarazione.Text, _
                                                Me.cmbFiltroConvalida.SelectedIndex, _
                                                Me.cmbFiltroScartato.SelectedIndex, _
                                                Me.cmbFiltroTipoDichiarazione.SelectedIndex, _
                                                Me.txtNomeFile.Text})
    End Sub

    Private Sub bckEsportaTracciato_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bckEsportaTracciato.DoWork
        ' Runs on the worker thread. The Object elements are converted implicitly to the parameter
        ' types of EsportaDichiarazioni, and an exception raised here arrives as e.Error in
        ' RunWorkerCompleted.
        EsportaDichiarazioni(e.Argument(0), e.Argument(1), e.Argument(2), e.Argument(3), e.Argument(4))
    End Sub

    Public Sub EsportaDichiarazioni(ByVal annoDichiarazione As String, ByVal filtroConvalida As Integer, ByVal filtroScartato As Integer, ByVal filtroTipoDichiarazione As Integer, ByVal nomeFile As String)
        ' The exporter was prepared on the UI thread before the worker started.
        Me.myTracciatoCNC.EsportaTracciato(nomeFile, annoDichiarazione, filtroConvalida, filtroScartato, filtroTipoDichiarazione, Me.myFiltroSoggettiAttivi, Me.myEscludiContitolari)
    End Sub

    Private Sub PreparaTracciato()
        Me.myTracciatoCNC = New TracciatoCNC
        ' The handler is attached to each new instance, so progress from the current export
        ' reaches AggiornaTestoProgress.
        AddHandler Me.myTracciatoCNC.ProgressoEsportazione, AddressOf Me.myTracciatoCNC_ProgressoEsportazione

        With Me.myTracciatoCNC
            .DataInvio = Me.txtDataInvio.Text
            .DenominazioneComune = Me.txtNomeComune.Text
            ' EnteFornitore gets the same municipality name as DenominazioneComune.
            .EnteFornitore = Me.txtNomeComune.Text
            .ProgressivoInvio = Me.txtProgressivoInvio.Text
            .SiglaProvincia = Me.txtSiglaProvincia.Text
            .CodiceISTATComune = txtCodiceISTATComune.Text
            .NumProtocolloPartenza = txtNumProtocolloPartenza.Text
        End With
        Me.myFiltroSoggettiAttivi = Me.chkFiltroSoggettiAttivi.Checked
        Me.myEscludiContitolari = chkEscludiContitolari.Checked
    End Sub

    Public Sub myTracciatoCNC_ProgressoEsportazione()
        ' May be raised from the worker thread, so it relies on AggiornaTestoProgress to marshal.
        ' With DichiarazioneCorrente 3 and TotaliDichiarazioni 10 the text reads "Esportazione
        ' dichiarazione 3 di 10".
        Me.AggiornaTestoProgress(Me.myTracciatoCNC.DichiarazioneCorrente, Me.myTracciatoCNC.TotaliDichiarazioni, "Esportazione dichiarazione " & Me.myTracciatoCNC.DichiarazioneCorrente.ToString & " di " & Me.myTracciatoCNC.TotaliDichiarazioni.ToString)
    End Sub

    Private Sub bckEsportaTracciato_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bckEsportaTracciato.RunWorkerCompleted
        Me.btnAnnullaExport.Visible = False
        Me.btnAvviaExport.Visible = True

        Me.pnlStep1.Enabled = True

        ' Clearing the file name forces a new choice before the next export, since
        ' ControllaParametri rejects an empty name.
        Me.txtNomeFile.Clear()

        Me.lblStatoExport.Text = ""
        Me.lblPercentuale.Text = ""

        ' Cancellation is tested before the exporter's error flag and before e.Error, so a
        ' cancelled run reports only the cancellation.
        If Me.myTracciatoCNC.EsportazioneAnnullata Then
            Me.AggiornaTestoProgress(0, 100, "-")
            System.Windows.Forms.MessageBox.Show("Esportazione annullata", "Attenzione", System.Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Warning)
        ElseIf Me.myTracciatoCNC.VerificatoErrore Then
            Me.AggiornaTestoProgress(0, 100, "-")
            System.Windows.Forms.MessageBox.Show("Esportazione interrotta:" & Me.myTracciatoCNC.MessaggioErrore, "Errore", System.Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        ElseIf e.Error IsNot Nothing Then
            Me.AggiornaTestoProgress(0, 100, "-")
            System.Windows.Forms.MessageBox.Show("Esportazione interrotta:" & e.Error.Message, "Errore", System.Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        Else
            System.Windows.Forms.MessageBox.Show("Esportazione completata", "Completato", System.Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
            Me.AggiornaTestoProgress(0, 100, "-")
        End If
    End Sub

    Public Sub AggiornaTestoProgress(ByVal valCorrente As Integer, ByVal totale As Integer, ByVal DescrizioneExpor As String)
        If Me.InvokeRequired = True Then
            ' Invoke is synchronous, so the calling worker waits until the label and progress bar
            ' have been updated on the UI thread.
            Me.Invoke(New AggiornaTestoProgressDelegato(AddressOf AggiornaTestoProgress), valCorrente, totale, DescrizioneExpor)
            Exit Sub
        Else
            Me.lblStatoExport.Text = DescrizioneExpor
            ' Maximum is set before Value so that the new value is checked against the new range.
            Me.pbxStatoExport.Maximum = totale
            Me.pbxStatoExport.Value = valCorrente
            If Me.myTracciatoCNC.EsportazioneAnnullata = False Then
                ' With VB's / operator, dividing two Integers gives a Double. For example,
                ' valCorrente 1 and totale 3 give 1/3*100 = 33.333..., rounded to 33.33 and shown
                ' as "33.33%" with the current culture's decimal separator. This step is skipped
                ' once the exporter reports the export as cancelled.
                Me.lblPercentuale.Text = String.Format("{0:F2}%", Math.Round((valCorrente / totale) * 100, 2))
            End If
        End If
    End Sub

    Private Sub btnAnnullaExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnnullaExport.Click
        ' The worker is not stopped here; RunWorkerCompleted restores the UI once EsportaTracciato
        ' returns.
        Me.myTracciatoCNC.AnnullaEsportazione()
        Me.AggiornaTestoProgress(0, 0, "Annullamento in corso...")
    End Sub

    ''' <summary>
    ''' Runs on every close, whether or not an export ran, so the next opening loads the last header
    ''' values typed.
    ''' </summary>
    Private Sub frmExportTracciatoCNC_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'salva gli ultimi parametri inseriti per l'esport del tracciato
        SalvaParametri()
    End Sub

    ''' <summary>
    ''' Its signature matches AggiornaTestoProgress, so Invoke can call that method back with the
    ''' same three arguments.
    ''' </summary>
    Public Delegate Sub AggiornaTestoProgressDelegato(ByVal valCorrente As Integer, ByVal totale As Integer, ByVal DescrizioneExpor As String)
End Class
